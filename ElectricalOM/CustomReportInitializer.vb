' Builds bill-of-quantities entries for a report from electrical elements such as boards, busbars
' and cable routes. Each Add routine accumulates items in a Hashtable keyed by description; each
' entry is a nested Hashtable holding Quantity, Cost, Index, cleanDesc, EquipmentType and sort
' keys. The first time a key appears, a row is also appended to the material-cost cable grid, and
' the grid's row count at that moment becomes the entry's Index. _boq_sort stamps sort keys on an
' entry once, and _copy_boq_sort later moves them onto BOQ rows after _add_boq_sort_columns has
' created the columns. The tables are module fields created once, so successive calls add onto the
' same data.
Imports System.Windows.Forms
Imports Newtonsoft.Json
Imports SchematicsVDF.SchematicsVariables
Imports System.Globalization
Imports System.ComponentModel
Imports System.Collections.Generic
Imports ElectricalOMCommon.Data.Projects
Imports ElectricalOMCommon
Imports ElectricalOM.ElectricBuilding
Imports System.Linq
Imports DevExpress.Spreadsheet
Imports System.Text.RegularExpressions

Partial Module CustomReportInitializer
    ''' <summary>
    ''' Extra column names on the BOQ Item table, letting rows be ordered by group, then by a
    ''' primary and a secondary size.
    ''' </summary>
    Friend Const BoqSortGroupColumn As String = "BoqSortGroup"
    Friend Const BoqSortSizeColumn As String = "BoqSortSize"
    Friend Const BoqSortSize2Column As String = "BoqSortSize2"
    Public UseSingleCoreCableColors As Boolean

    '2020.05.05 - variabili per utilizzare il costo calcolato dai prezzari
    Private elementKinds As Hashtable = New Hashtable()
    Private elementKindsTeam As Hashtable = New Hashtable()
    ''' <summary>
    ''' Running cost totals, one per category, held as module state.
    ''' </summary>
    Private TotalCost As Double = 0
    Private TotalCableCost As Double = 0
    Private TotalBusbarCost As Double = 0
    Private TotalPDCost As Double = 0
    Private TotalOtherDevicesCost As Double = 0
    Private TotalDBCost As Double = 0
    Private TotalConduitTrunkingCost As Double = 0
    Private TotalFinalCircuitCost As Double = 0
    Private TotalCustom As Double = 0

    Public FinalCircuitUnits As Hashtable = New Hashtable()
    Public DistributionCircuitUnits As Hashtable = New Hashtable()
    Public CableSectionsUnits As Hashtable = New Hashtable()

    Public CableLengths As Hashtable = New Hashtable()
    Public ProtectiveDevices As Hashtable = New Hashtable()
    Public ConduitTrunkingLengths As Hashtable = New Hashtable()
    Public OtherDevices As Hashtable = New Hashtable()
    ''' <summary>
    ''' These are lists of Hashtables rather than keyed tables, so equal items are kept as separate
    ''' entries instead of being merged.
    ''' </summary>
    Public CustomizedCosts As List(Of Hashtable) = New List(Of Hashtable)()
    Public MiscCosts As List(Of Hashtable) = New List(Of Hashtable)
    ''' <summary>
    ''' Records sort keys only the first time an entry is seen. Once SortSize exists, later calls
    ''' return early, so the first element added under a description decides its order. NaN or
    ''' infinite sizes become 0, so comparisons stay well defined.
    ''' </summary>
    Private Sub _boq_sort(entry As Hashtable, group As Integer, size As Double, Optional size2 As Double = 0)
        If entry Is Nothing Then Return
        If entry.ContainsKey("SortSize") Then Return

        Dim normalizedSize1 As Double = If(Double.IsNaN(size) OrElse Double.IsInfinity(size), 0, size)
        Dim normalizedSize2 As Double = If(Double.IsNaN(size2) OrElse Double.IsInfinity(size2), 0, size2)
        entry("SortGroup") = group
        entry("SortSize") = normalizedSize1
        entry("SortSize2") = normalizedSize2
    End Sub

    ''' <summary>
    ''' Adds each sort column only if it is absent, so calling this again changes nothing.
    ''' </summary>
    Private Sub _add_boq_sort_columns(data As BillOfQuantitiesDataSet)
        If Not data.Item.Columns.Contains(BoqSortGroupColumn) Then data.Item.Columns.Add(BoqSortGroupColumn, GetType(Integer))
        If Not data.Item.Columns.Contains(BoqSortSizeColumn) Then data.Item.Columns.Add(BoqSortSizeColumn, GetType(Double))
        If Not data.Item.Columns.Contains(BoqSortSize2Column) Then data.Item.Columns.Add(BoqSortSize2Column, GetType(Double))
    End Sub

    ''' <summary>
    ''' Only the size column is checked, so this relies on _add_boq_sort_columns adding all three
    ''' together. An entry without SortSize leaves the row's sort columns unset.
    ''' </summary>
    Private Sub _copy_boq_sort(item As DataRow, entry As Hashtable)
        If Not item.Table.Columns.Contains(BoqSortSizeColumn) Then Return
        If entry Is Nothing OrElse Not entry.ContainsKey($"SortSize") Then Return
        item(BoqSortGroupColumn) = CType(entry($"SortGroup"), Integer)
        item(BoqSortSizeColumn) = CType(entry($"SortSize"), Double)
        item(BoqSortSize2Column) = CType(entry($"SortSize2"), Double)
    End Sub

    ''' <summary>
    ''' Returns a board's ordering size and sets its group through ByRef. A UPS is group 2 with its
    ''' kVA, a transformer group 3 with its kVA, and transfer switches and motor starters group 1;
    ''' other boards stay in group 0. For those, the first number in BoardRating wins, so "250A 4P"
    ''' gives 250. Otherwise the incomer current is used when the incomer applies and is positive,
    ''' else Inn.
    ''' </summary>
    Private Function _boq_board_size(d As db, ByRef group As Integer) As Double
        group = 0
        If d.IsUPS Then
            group = 2
            Return d.UPS_KVA
        End If
        If d.IsTransformer Then
            group = 3
            Return d._TransformerKVA
        End If
        If d.IsTransferSwitch Then
            group = 1
            Return d.TransferSwitchLoad
        End If
        If d.IsMotorStarter Then
            group = 1
            Return d.MotorStarterOverload
        End If
        Dim ratingSize As Double = _boq_first_number(d.BoardRating)
        If ratingSize > 0 Then Return ratingSize
        If d.useIncomerSC AndAlso d.IncomerInn > 0 Then Return d.IncomerInn
        Return d.Inn
    End Function

    ''' <summary>
    ''' Takes the first integer or decimal and accepts a comma or a dot as the separator, so "2,5
    ''' mm" gives 2.5. The comma is replaced and the invariant culture is used, so the machine
    ''' locale cannot change the result. Blank text or text with no digits gives 0.
    ''' </summary>
    Private Function _boq_first_number(text As String) As Double
        If String.IsNullOrWhiteSpace(text) Then Return 0

        Dim match As Match = Regex.Match(text, "\d+(?:[.,]\d+)?")
        If Not match.Success Then Return 0

        Dim result As Double
        If Double.TryParse(match.Value.Replace(","c, "."c), NumberStyles.Float, CultureInfo.InvariantCulture, result) Then Return result
        Return 0
    End Function

    ''' <summary>
    ''' Multiplies all numbers in the text, so a dimension string orders by area: "100x60" gives
    ''' 6000. With no parsable number it returns 0, not the starting product of 1.
    ''' </summary>
    Private Function _boq_trunking_size(text As String) As Double
        If String.IsNullOrWhiteSpace(text) Then Return 0

        Dim matches As MatchCollection = Regex.Matches(text, "\d+(?:[.,]\d+)?")
        Dim result As Double = 1
        Dim foundNumber As Boolean = False
        For Each match As Match In matches
            Dim number As Double
            If Double.TryParse(match.Value.Replace(","c, "."c), NumberStyles.Float, CultureInfo.InvariantCulture, number) Then
                result *= number
                foundNumber = True
            End If
        Next

        If Not foundNumber Then Return 0
        Return result
    End Function

    ''' <summary>
    ''' Copies a Hashtable into a DataTable and returns a view sorted by key. The columns get no
    ''' explicit type, so they default to String and sorting is textual: "10" comes before "9".
    ''' </summary>
    Private Function SortHashtable(oHash As Hashtable, Optional onlyKEY As Boolean = False) As DataView
        Dim table As DataTable = New DataTable()
        table.Columns.Add(New DataColumn("key"))
        If Not onlyKEY Then table.Columns.Add(New DataColumn("value"))
        Dim getdic As IDictionaryEnumerator = oHash.GetEnumerator()

        While getdic.MoveNext()
            Dim element As DictionaryEntry = getdic.Current
            Dim row As DataRow = table.NewRow()
            row("key") = element.Key

            If Not onlyKEY Then row("value") = element.Value

            table.Rows.Add(row)
        End While

        Dim view As DataView = New DataView(table)
        view.Sort = "key ASC"
        Return view
    End Function

    'Aggiunge alla tabella le utenze collegate alla distribuzione secondaria 
    Private Sub AddDbElementDataNodes(node As Tree.TreeNode, dbt As DataTable)
        For Each snode As Tree.TreeNode In node.Nodes
            If snode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.ELEMENT Then dbt.Rows.Add(New String() {snode.Text})
        Next
    End Sub
    ''' <summary>
    ''' Walks the tree depth-first, recursing into every child that has children of its own.
    ''' </summary>
    Private Sub AddDataNodes(node As Tree.TreeNode, CustomData As BillOfQuantitiesDataSet)
        For Each snode As Tree.TreeNode In node.Nodes
            If snode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB Then
                Dim nodedb As db = snode
            ElseIf snode.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.ELEMENT OrElse snode.Name.StartsWith("Spare") Then
                Dim nodeElement As element = snode
            End If
            If snode.Nodes.Count > 0 Then AddDataNodes(snode, CustomData)
        Next
    End Sub

    ''' <summary>
    ''' Adds busbar trunking length under a description built from phase type and rated current,
    ''' plus manufacturer and family when the busbar id resolves. CInt rounds the quantity to a
    ''' whole number, so 12.4 m with 2 parallel runs gives 24.8, which becomes 25.
    ''' </summary>
    Private Sub AddBusbar(element As element, HashTable As Hashtable, mc As MaterialCost, Optional GroupEquipType As Boolean = False)
        Dim busName As String = element.type & "Ph Busbar Trunking System " & element.it & "A"
        If element.HideConductor Then Return
        Dim quantity As Integer = CInt(element.length * element.ParallelCables)
        Dim cleanDescription As String

        If element.BusbarId <> "" Then
            Dim b As BusbarBinder = GlobalData.Busbars(element.BusbarId)
            If b IsNot Nothing Then
                busName &= " " & b.Famely.Manufacture.Description & " \ " & b.Famely.Description
            End If
        End If

        ' Existing equipment gets a prefix, so it forms a separate line from new supply.
        If element.ExcludeFromChecks Then
            busName = "[Existing] " & busName
        End If
        cleanDescription = Nothing
        ' With grouping, the key carries the equipment tag, so the same busbar under different
        ' tags stays separate, while cleanDesc keeps the untagged text.
        If GroupEquipType Then
            cleanDescription = busName
            If element._EqTag IsNot Nothing Then
                busName = element._EqTag & busName
            End If
        End If


        ' A repeated key only adds quantity. A new key creates the entry, and its Index equals the
        ' grid row count before the Add, which is the position of the row added just below.
        If HashTable.ContainsKey(busName) Then
            HashTable(busName)("Quantity") += quantity
        Else
            HashTable.Add(busName, New Hashtable)
            HashTable(busName).Add("Quantity", quantity)
            'DataGrid costi
            HashTable(busName).Add("Cost", 0)
            HashTable(busName).Add("Index", mc.DataGridCables.Rows.Count)
            HashTable(busName).Add("cleanDesc", cleanDescription)
            HashTable(busName).Add("EquipmentType", element._EqTag)
            mc.DataGridCables.Rows.Add(New Object() {busName, 0.0})
        End If
        ' Busbars sort in group 1 by rated current, ahead of cables in group 0 only if groups are
        ' ordered ascending.
        _boq_sort(HashTable(busName), 1, element.it)
    End Sub

    ''' <summary>
    ''' Returns a conductor label for core ph of a run, or Nothing when no label applies. For type
    ''' 1, non-neutral cores are labelled by the element colour rather than by ph: Sienna is L1,
    ''' Black L2 and Gray L3. For type 3, ph 1 to 3 map to L1 to L3. For example, type 3 with ph 4
    ''' on a non-DB element whose three-phase setting is not NEUTRAL returns Nothing.
    ''' </summary>
    Public Function getCablePhasePrefix(ph As Integer, el As element) As String
        ' For type 1 the neutral is conductor 2, and for type 3 it is conductor 4. No-neutral DBs
        ' and phase-to-phase elements get no neutral label.
        If (el.type = 1 AndAlso ph = 2) OrElse (el.type = 3 AndAlso ph = 4) Then
            If el.Name = "DB" Then
                If CType(el, db).PhaseType = db.EnumPhaseType.OnlyThreePhase Then Return Nothing
                If el.IsPhPh Then Return Nothing
            Else
                If el.type = 3 Then
                    If el.TypeElement.ThreePhaseSetting = Data.FinalCircuits.FinalCircuitType.EnumThreePhaseSettings.NEUTRAL Then
                        Return "[N]"
                    Else
                        Return Nothing
                    End If
                End If
                If el.IsPhPh Then Return Nothing
            End If
            Return "[N]"
        End If
        If el.type = 1 AndAlso el.Color = Color.Sienna OrElse (el.type = 3 AndAlso ph = 1) Then
            Return "[L1]"
        End If
        If el.type = 1 AndAlso el.Color = Color.Black OrElse (el.type = 3 AndAlso ph = 2) Then
            Return "[L2]"
        End If
        If el.type = 1 AndAlso el.Color = Color.Gray OrElse (el.type = 3 AndAlso ph = 3) Then
            Return "[L3]"
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Adds every route of an element to the cable table. Spare and hidden-conductor elements
    ''' contribute nothing.
    ''' </summary>
    Private Sub AddCableRoutes(element As element, HashTable As Hashtable, mc As MaterialCost, Optional GroupEquipType As Boolean = False)
        If element.TypeElement IsNot Nothing AndAlso element.TypeElement.IsSpare Then Return
        If element.HideConductor Then Return
        Dim poles As Integer = 5
        ' A no-neutral DB (PhaseType 1) drops one conductor from the single-core count.
        If element.TreeNodeType = Tree.TreeNode.EnumTreeNodeType.DB AndAlso CType(element, db).PhaseType = db.EnumPhaseType.OnlyThreePhase Then poles = 4
        For Each cr As CableRoute In element.Routes
            Dim des As String = cr.Description
            ' Physical run length: parallel cables times route length times the route multiplier.
            Dim l As Double = element.ParallelCables * cr.Length * cr.Multiplier
            ' Single-core runs count one length per conductor: 5 for a multi-phase element, 4 for
            ' a no-neutral DB, 3 when type is 1. If cable_core is nonzero, the run counts once. For
            ' example, 2 parallel × 10 m × multiplier 1, single-core, multi-phase gives 20 × 5 =
            ' 100.
            Dim q As Double = l * If(element.cable_core <> 0, 1, If(element.type <> 1, poles, 3))
            Dim cleanDescription As String = Nothing
            If GroupEquipType Then
                cleanDescription = des
                If element._EqTag IsNot Nothing Then
                    des = element._EqTag & des
                End If
            End If

            ' The same description from any route or element merges into one entry.
            If HashTable.ContainsKey(des) Then
                HashTable(des)("Quantity") += q
            Else
                HashTable.Add(des, New Hashtable)
                HashTable(des).Add("Quantity", q)
                ' PartNo comes from whichever route first creates the key; later routes only add
                ' to the quantity.
                HashTable(des).Add("PartNo", cr.Section)
                'DataGrid costi
                HashTable(des).Add("Cost", 0)
                HashTable(des).Add("Index", mc.DataGridCables.Rows.Count)
                HashTable(des).Add("cleanDesc", cleanDescription)
                HashTable(des).Add("EquipmentType", element._EqTag)
                mc.DataGridCables.Rows.Add(New Object() {des, 0.0})
            End If
            ' Cables sort by cross-section, using the route's S1 when positive and otherwise the
            ' element's s1, with route length as the secondary key. Because _boq_sort keeps the
            ' first keys, the first route under a description decides its position.
            _boq_sort(HashTable(des), 0, If(cr.S1 > 0, cr.S1, element.s1), cr.Length)
        Next
    End Sub

End Module
