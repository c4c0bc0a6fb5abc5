' Builds the bill-of-quantities data for the custom report in two stages. AddQuantities, which
' recurses through tree nodes, and AddQuantitiesFromBoardInfo, which goes board by board, walk the
' schematic and feed cables, busbars, conduit, protective devices and circuit units into
' module-level collections such as CableLengths and ProtectiveDevices. AddQuantitiesData and
' AddQuantitiesDataByType later read those collections, plus sources, user-defined costs, priced
' symbols and miscellaneous costs, and hand each one to AddParentData as a named section. The
' by-type variant also carries an equipment type. The collection pass has to run first, or the
' shared collections will not hold this project's items when the sections are built.
Imports ElectricalOMCommon
Imports PelmeRa
Imports PelmeRa.VDFTypes

Imports System.Drawing.Printing
Imports DevExpress.XtraReports.UI
Imports Newtonsoft.Json
Imports System.Resources
Imports System.Printing
Imports UKForms._BusInfo
Imports System.Drawing.Text
Imports PelmeRa.RootContainer


Partial Module CustomReportInitializer


    ''' <summary>
    ''' Builds the report sections without equipment-type grouping: every AddParentData call here
    ''' passes False as its last argument.
    ''' </summary>
    Private Sub AddQuantitiesData(ByRef customData As BillOfQuantitiesDataSet, _main As main)
        ' Each section is gated by its own registry selection. The CheckBoxBoQCablesBusbar
        ' selection controls two sections, cable compositions in pieces and cable/busbar lengths
        ' in metres.
        If DB_SelectionForReport.getBoQSelectionsFromRegistry("CheckBoxBoQFinal", True) Then AddParentData(customData, FinalCircuitUnits, "Final circuits", "Pieces", False)
        If DB_SelectionForReport.getBoQSelectionsFromRegistry("CheckBoxBoQBoardsConnections", True) Then AddParentData(customData, DistributionCircuitUnits, "Boards/Connections", "Pieces", False)
        If DB_SelectionForReport.getBoQSelectionsFromRegistry("CheckBoxBoQCablesBusbar", True) Then AddParentData(customData, CableSectionsUnits, "Cable compositions", "Pieces", False)
        If DB_SelectionForReport.getBoQSelectionsFromRegistry("CheckBoxBoQCablesBusbar", True) Then AddParentData(customData, CableLengths, "Cables/Busbar", "Metres", False)
        If DB_SelectionForReport.getBoQSelectionsFromRegistry("CheckBoxBoQProtectiveDevices", True) Then AddParentData(customData, ProtectiveDevices, "Protective devices", "Pieces", False)
        If DB_SelectionForReport.getBoQSelectionsFromRegistry("CheckBoxBoQCircuitInstallationEquipment", True) Then AddParentData(customData, ConduitTrunkingLengths, "Circuit installation equipment", "Metres", False)
        If DB_SelectionForReport.getBoQSelectionsFromRegistry("CheckBoxBoQSources", True) Then
            Dim SourcesAgreg As New Hashtable
            Dim srcIdx As Integer = 0

            ' Sources are not kept in a shared collection, so they are counted here straight from
            ' the root's atoms, skipping hidden supplies.
            For Each atom As PelmeRa.Primitives.SingleSourceOM In _main._schematics_control._ptr_root.Atoms
                If atom.IsHiddenSupply() Then Continue For
                Dim descr = DirectCast(atom.TreeNode, supply).getDescriptionForBoQ()
                ' Sources merge only when both the BoQ description and the PartNo match. The same
                ' description with two different part numbers gives two rows.
                Dim descr_partno = descr & DirectCast(atom.TreeNode, supply).PartNo
                Dim cable_desc = DirectCast(atom.TreeNode, supply).cable_description
                ' A fresh table is made on every pass, but it is stored only when the key is new.
                ' Repeats only increment Quantity on the stored row.
                Dim ht As New Hashtable
                If SourcesAgreg.ContainsKey(descr_partno) Then
                    SourcesAgreg(descr_partno)("Quantity") += 1
                Else
                    SourcesAgreg.Add(descr_partno, ht)
                    ht.Add("name", descr)
                    ht.Add("Quantity", 1)
                    ht.Add("PartNo", DirectCast(atom.TreeNode, supply).PartNo)
                    ht.Add("Cost", 0)
                    ' Index records the source's position among visible sources at its first
                    ' appearance. For sources A, A, B, row A gets Index 0 and Quantity 2, and row
                    ' B gets Index 2, because srcIdx also advances on repeats.
                    ht.Add("Index", srcIdx)
                    _boq_sort(ht, 0, DirectCast(atom.TreeNode, supply).TransformerKVA, 0.0)
                End If
                srcIdx += 1
            Next
            AddParentData(customData, SourcesAgreg, "Sources", "Pieces", False)
        End If

        ' User-defined costs are always turned into rows, but they become a section only if
        ' CheckBoxBoQUserDefined is selected further down.
        Dim CustomizedCostsAggregate As New Hashtable
        Dim idx As Integer = 0
        For Each row As Hashtable In CustomReportInitializer.CustomizedCosts
            Dim quantityRow As New Hashtable
            ' Keys are prefixed with a one-based counter, so two entries with the same name stay
            ' separate rows and Hashtable.Add never sees a duplicate key. For example, the first
            ' "Labour" gets key "1.Labour" and a later "Labour" gets "3.Labour".
            CustomizedCostsAggregate.Add(CStr(idx + 1) & "." & row("name"), quantityRow)
            quantityRow.Add("name", row("name"))
            quantityRow.Add("Quantity", 1)
            quantityRow.Add("PartNo", "-")
            quantityRow.Add("Cost", row("cost"))
            quantityRow.Add("Index", idx)
            idx += 1
        Next

        If DB_SelectionForReport.getBoQSelectionsFromRegistry("CheckBoxBoQUserDefined", True) Then AddParentData(customData, CustomizedCostsAggregate, "User defined", "Pieces", False)

        Dim IconsAggregate As New Hashtable

        idx = 0

        ' Symbols have no registry selection, so this section is always passed to AddParentData.
        ' Only shapes with a Price property greater than zero are counted.
        For Each shape As BaseShape In ElectricalOMCommon.Functions._ActiveMain.GetCustomSymbols()
            If shape.Properties.ContainsKey("Price") AndAlso shape.Properties("Price") > 0 Then
                ' Symbols merge on label plus price. Two "Lamp" shapes priced 12 give one row,
                ' "Lamp[12]", with Quantity 2. A "Lamp" priced 15 gives a separate row.
                Dim text = shape._label_one.TextString & "[" & shape.Properties("Price") & "]"
                If IconsAggregate.ContainsKey(text) Then
                    IconsAggregate(text)("Quantity") += 1
                Else
                    Dim quantityRow As New Hashtable
                    IconsAggregate.Add(text, quantityRow)
                    quantityRow.Add("name", shape._label_one.TextString)
                    quantityRow.Add("Quantity", 1)
                    quantityRow.Add("PartNo", "-")
                    quantityRow.Add("Cost", shape.Properties("Price"))
                    quantityRow.Add("Index", idx)
                    ' Unlike sources, idx advances only when a new row is created, so symbol Index
                    ' values run 0, 1, 2 with no gaps.
                    idx += 1
                End If
            End If
        Next
        AddParentData(customData, IconsAggregate, "Symbols", "Pieces", False)

        If DB_SelectionForReport.getBoQSelectionsFromRegistry("CheckBoxBoQMisc", True) Then
            Dim MiscAggregate As New Hashtable

            idx = 0
            For Each row As Hashtable In CustomReportInitializer.MiscCosts
                ' Only misc entries whose "report" value is true are included. idx counts only
                ' those entries, which keeps both the key prefix and Index free of gaps.
                If row("report") Then
                    Dim quantityRow As New Hashtable
                    MiscAggregate.Add(CStr(idx + 1) & "." & row("name"), quantityRow)
                    quantityRow.Add("name", row("name"))
                    quantityRow.Add("Quantity", row("quantity"))
                    quantityRow.Add("PartNo", row("partno"))
                    ' Misc rows carry their own Unit value, although the section itself is added
                    ' with "Pieces".
                    quantityRow.Add("Unit", row("unit"))
                    quantityRow.Add("Cost", row("price"))
                    quantityRow.Add("Index", idx)
                    idx += 1
                End If
            Next
            AddParentData(customData, MiscAggregate, "Misc. / Spares", "Pieces", False)
        End If
    End Sub

    ''' <summary>
    ''' Same sections as AddQuantitiesData, but passed with True for equipment-type grouping. Rows
    ''' also carry an EquipmentType value, and sources are split by their equipment tag.
    ''' </summary>
    Private Sub AddQuantitiesDataByType(ByRef customData As BillOfQuantitiesDataSet, _main As main)
        If DB_SelectionForReport.getBoQSelectionsFromRegistry("CheckBoxBoQFinal", True) Then AddParentData(customData, FinalCircuitUnits, "Final circuits", "Pieces", True)
        If DB_SelectionForReport.getBoQSelectionsFromRegistry("CheckBoxBoQBoardsConnections", True) Then AddParentData(customData, DistributionCircuitUnits, "Boards/Connections", "Pieces", True)
        If DB_SelectionForReport.getBoQSelectionsFromRegistry("CheckBoxBoQCablesBusbar", True) Then AddParentData(customData, CableSectionsUnits, "Cable compositions", "Pieces", True)
        If DB_SelectionForReport.getBoQSelectionsFromRegistry("CheckBoxBoQCablesBusbar", True) Then AddParentData(customData, CableLengths, "Cables/Busbar", "Metres", True)
        If DB_SelectionForReport.getBoQSelectionsFromRegistry("CheckBoxBoQProtectiveDevices", True) Then AddParentData(customData, ProtectiveDevices, "Protective devices", "Pieces", True)
        If DB_SelectionForReport.getBoQSelectionsFromRegistry("CheckBoxBoQCircuitInstallationEquipment", True) Then AddParentData(customData, ConduitTrunkingLengths, "Circuit installation equipment", "Metres", True)
        If DB_SelectionForReport.getBoQSelectionsFromRegistry("CheckBoxBoQSources", True) Then
            Dim SourcesAgreg As New Hashtable
            Dim srcIdx As Integer = 0

            For Each atom As PelmeRa.Primitives.SingleSourceOM In _main._schematics_control._ptr_root.Atoms
                If atom.IsHiddenSupply() Then Continue For
                Dim descr = DirectCast(atom.TreeNode, supply).getDescriptionForBoQ()
                Dim descrClean = descr
                ' When the supply has an _EqTag, it is prefixed to the description, so identical
                ' sources with different tags fall under different keys. descrClean keeps the
                ' untagged text.
                If DirectCast(atom.TreeNode, supply)._EqTag IsNot Nothing Then descr = DirectCast(atom.TreeNode, supply)._EqTag & descr
                Dim descr_partno = descr & DirectCast(atom.TreeNode, supply).PartNo
                Dim cable_desc = DirectCast(atom.TreeNode, supply).cable_description
                Dim ht As New Hashtable
                If SourcesAgreg.ContainsKey(descr_partno) Then
                    SourcesAgreg(descr_partno)("Quantity") += 1
                Else
                    SourcesAgreg.Add(descr_partno, ht)
                    ht.Add("Quantity", 1)
                    ht.Add("PartNo", DirectCast(atom.TreeNode, supply).PartNo)
                    ht.Add("Cost", 0)
                    ' These source rows store the untagged description under "cleanDesc" rather
                    ' than under "name", and they store the tag itself under "EquipmentType".
                    ht.Add("cleanDesc", descrClean)
                    ht.Add("EquipmentType", DirectCast(atom.TreeNode, supply)._EqTag)
                    ht.Add("Index", srcIdx)
                    _boq_sort(ht, 0, DirectCast(atom.TreeNode, supply).TransformerKVA, 0.0)
                End If
                srcIdx += 1
            Next
            AddParentData(customData, SourcesAgreg, "Sources", "Pieces", True)
        End If

        Dim CustomizedCostsAggregate As New Hashtable
        Dim idx As Integer = 0
        For Each row As Hashtable In CustomReportInitializer.CustomizedCosts
            Dim quantityRow As New Hashtable
            CustomizedCostsAggregate.Add(CStr(idx + 1) & "." & row("name"), quantityRow)
            quantityRow.Add("name", row("name"))
            quantityRow.Add("Quantity", 1)
            quantityRow.Add("PartNo", "-")
            quantityRow.Add("Cost", row("cost"))
            quantityRow.Add("Index", idx)
            ' User-defined rows take the equipment type from the cost entry's own "EquipmentType"
            ' value.
            quantityRow.Add("EquipmentType", row("EquipmentType"))
            idx += 1
        Next

        If DB_SelectionForReport.getBoQSelectionsFromRegistry("CheckBoxBoQUserDefined", True) Then AddParentData(customData, CustomizedCostsAggregate, "User defined", "Pieces", True)

        Dim IconsAggregate As New Hashtable
        idx = 0
        For Each shape As BaseShape In ElectricalOMCommon.Functions._ActiveMain.GetCustomSymbols()
            If shape.Properties.ContainsKey("Price") AndAlso shape.Properties("Price") > 0 Then
                Dim text = shape._label_one.TextString & "[" & shape.Properties("Price") & "]"
                If IconsAggregate.ContainsKey(text) Then
                    IconsAggregate(text)("Quantity") += 1
                Else
                    Dim quantityRow As New Hashtable
                    IconsAggregate.Add(text, quantityRow)
                    quantityRow.Add("name", shape._label_one.TextString)
                    quantityRow.Add("Quantity", 1)
                    quantityRow.Add("PartNo", "-")
                    quantityRow.Add("Cost", shape.Properties("Price"))
                    quantityRow.Add("Index", idx)
                    idx += 1
                End If
            End If
        Next
        AddParentData(customData, IconsAggregate, "Symbols", "Pieces", True)


        If DB_SelectionForReport.getBoQSelectionsFromRegistry("CheckBoxBoQMisc", True) Then
            Dim MiscAggregate As New Hashtable
            idx = 0

            For Each row As Hashtable In CustomReportInitializer.MiscCosts
                If row("report") Then
                    Dim quantityRow As New Hashtable
                    MiscAggregate.Add(CStr(idx + 1) & "." & row("name"), quantityRow)
                    quantityRow.Add("name", row("name"))
                    quantityRow.Add("Quantity", row("quantity"))
                    quantityRow.Add("PartNo", row("partno"))
                    ' Misc entries supply their equipment type under the key "eqtype".
                    quantityRow.Add("EquipmentType", row("eqtype"))

                    quantityRow.Add("Unit", row("unit"))
                    quantityRow.Add("Cost", row("price"))
                    quantityRow.Add("Index", idx)
                    idx += 1
                End If
            Next
            AddParentData(customData, MiscAggregate, "Misc. / Spares", "Pieces", True)
        End If

        ' Runs after every section has been added. Any parent row whose EquipmentType is null,
        ' empty or whitespace gets the "[No Equipment Type]" label, so those rows still carry an
        ' equipment type.
        For Each row As BillOfQuantitiesDataSet.ParentItemRow In customData.ParentItem.Rows
            If String.IsNullOrWhiteSpace(row.EquipmentType) Then
                row.EquipmentType = "[No Equipment Type]"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Recursively walks node's children and adds each item's quantities to the shared collections,
    ''' always with grouping off. Nodes of type db count a busbar, or else cable and conduit, plus
    ''' the protective device and distribution circuit unit. Element nodes count cable, conduit,
    ''' protective device and final circuit unit. AddCableRouteSections is not called on this path.
    ''' </summary>
    Public Sub AddQuantities(_main As main, node As Tree.TreeNode, mc As MaterialCost, Optional FromReports As Boolean = False)
        For Each subnode As Tree.TreeNode In node.Nodes
            If subnode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.db Then
                ' With FromReports False, OrElse short-circuits, so SkipReportDB is never
                ' evaluated and nothing is skipped.
                If FromReports = False OrElse DirectCast(subnode, db).SkipReportDB(_main.ProjectData.ExcludeExisting) = False Then
                    If DirectCast(subnode, element).IsBusbar Then
                        AddBusbar(DirectCast(subnode, element), CableLengths, mc, False)
                    Else
                        AddCable(DirectCast(subnode, element), CableLengths, mc, False)
                        AddConduitTrunking(DirectCast(subnode, element), ConduitTrunkingLengths, mc, False)
                    End If
                    AddProtectiveDevice(DirectCast(subnode, element), ProtectiveDevices, mc, False)
                    AddDistributionCircuitUnit(DirectCast(subnode, element), DistributionCircuitUnits, mc, False)
                End If
                ' The recursion sits outside the skip test, so the children of a skipped db node
                ' are still visited. Element nodes are not recursed into.
                AddQuantities(_main, subnode, mc, FromReports)
            ElseIf subnode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Then
                If FromReports = False OrElse DirectCast(subnode, element).SkipReport(_main.ProjectData.ExcludeExisting) = False Then
                    AddCable(DirectCast(subnode, element), CableLengths, mc, False)
                    AddConduitTrunking(DirectCast(subnode, element), ConduitTrunkingLengths, mc, False)
                    AddProtectiveDevice(DirectCast(subnode, element), ProtectiveDevices, mc, False)
                    AddFinalCircuitUnit(DirectCast(subnode, element), FinalCircuitUnits, mc, False)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds quantities board by board, using the board list from getAllBoards, sorted by name and
    ''' honouring ExcludeInactive. GroupEquipType is passed through unchanged to every Add call.
    ''' FilterByPage lets boards placed on excluded pages be dropped.
    ''' </summary>
    Public Sub AddQuantitiesFromBoardInfo(_main As main, mc As MaterialCost, Optional FromReports As Boolean = False, Optional GroupEquipType As Boolean = False, Optional FilterByPage As Boolean = False)
        Dim _schematics_control As RootContainer = _main._schematics_control._ptr_root
        Dim multiThreadDbs As List(Of db) = _main.MultiThreadDbs
        Dim sortingType As RootContainer.BoardInfo.EnumSortingTypeForBoards = RootContainer.BoardInfo.EnumSortingTypeForBoards.Name
        Dim allBoards As List(Of RootContainer.BoardInfo) = _schematics_control.getAllBoards(multiThreadDbs, sortingType, Nothing, _main.ProjectData.ExcludeInactive)
        ' Two visited lists guard against double counting. alreadyDoneDistribBoards stops a board
        ' from being processed twice when several entries point to it. alreadyDoneIncomers is
        ' shared between boards and incomers, so a db that is both a board and another board's
        ' incomer is counted once.
        Dim alreadyDoneDistribBoards As New List(Of db)
        Dim alreadyDoneIncomers As New List(Of db)

        For Each boardinfo In allBoards

            If boardinfo.DB IsNot Nothing AndAlso alreadyDoneDistribBoards.Contains(boardinfo.DB) = False Then
                ' The board is marked as done before the page filter runs. An excluded board is
                ' therefore also skipped for any later entry that references it.
                alreadyDoneDistribBoards.Add(boardinfo.DB)

                Dim db As db = boardinfo.DB

                ' With FilterByPage on, a board whose Tag is a CircuitOM is skipped if its Layer,
                ' as text, appears in PagesExcludedFromReport. That also drops its incomers and
                ' ways. Boards whose Tag is not a CircuitOM are never filtered.
                If FilterByPage Then
                    If _main.ProjectData.PagesExcludedFromReport IsNot Nothing AndAlso db.Tag IsNot Nothing Then
                        Dim circ = TryCast(db.Tag, PelmeRa.Primitives.CircuitOM)
                        If circ IsNot Nothing AndAlso _main.ProjectData.PagesExcludedFromReport.Contains(circ.Layer.ToString) Then
                            Continue For
                        End If
                    End If
                End If

                ' The board's own cable, busbar and devices are counted only if it has not already
                ' been counted as an earlier board's incomer.
                If alreadyDoneIncomers.Contains(db) = False Then
                    alreadyDoneIncomers.Add(boardinfo.DB)

                    ' Busbar boards add only the busbar length. Other boards add cable, conduit
                    ' and route sections. Both kinds then add the protective device and the
                    ' distribution circuit unit.
                    If FromReports = False OrElse db.SkipReportDB(_main.ProjectData.ExcludeExisting) = False Then
                        If db.IsBusbar Then
                            AddBusbar(db, CableLengths, mc, GroupEquipType)
                        Else
                            AddCable(db, CableLengths, mc, GroupEquipType)
                            AddConduitTrunking(db, ConduitTrunkingLengths, mc, GroupEquipType)
                            AddCableRouteSections(db, CableSectionsUnits, GroupEquipType)
                        End If
                        AddProtectiveDevice(db, ProtectiveDevices, mc, GroupEquipType)
                        AddDistributionCircuitUnit(db, DistributionCircuitUnits, mc, GroupEquipType)

                    End If
                End If

                ' Only incomers of type db are counted, each at most once across all boards.
                ' Incomers do not add a distribution circuit unit.
                For Each inc As element In boardinfo.getIncomersForBoQ()
                    If TypeOf (inc) Is db AndAlso alreadyDoneIncomers.Contains(TryCast(inc, db)) = False Then
                        alreadyDoneIncomers.Add(TryCast(inc, db))
                        If FromReports = False OrElse TryCast(inc, db).SkipReportDB(_main.ProjectData.ExcludeExisting) = False Then
                            If inc.IsBusbar Then
                                AddBusbar(inc, CableLengths, mc, GroupEquipType)
                            Else
                                AddCable(inc, CableLengths, mc, GroupEquipType)
                                AddConduitTrunking(inc, ConduitTrunkingLengths, mc, GroupEquipType)
                                AddCableRouteSections(inc, CableSectionsUnits, GroupEquipType)
                            End If
                            AddProtectiveDevice(inc, ProtectiveDevices, mc, GroupEquipType)
                        End If
                    End If
                Next

                ' Each way that is an element node adds its cable, conduit, route sections,
                ' protective device and final circuit unit. Ways of any other node type are
                ' ignored.
                For Each row As Tree.TreeNode In boardinfo.getWaysForBoQ()
                    If row.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.element Then
                        If FromReports = False OrElse TryCast(row, element).SkipReport(_main.ProjectData.ExcludeExisting) = False Then
                            AddCable(TryCast(row, element), CableLengths, mc, GroupEquipType)
                            AddConduitTrunking(TryCast(row, element), ConduitTrunkingLengths, mc, GroupEquipType)
                            AddCableRouteSections(TryCast(row, element), CableSectionsUnits, GroupEquipType)
                            AddProtectiveDevice(TryCast(row, element), ProtectiveDevices, mc, GroupEquipType)
                            AddFinalCircuitUnit(TryCast(row, element), FinalCircuitUnits, mc, GroupEquipType)
                        End If
                    End If
                Next
            End If
        Next
    End Sub

End Module
