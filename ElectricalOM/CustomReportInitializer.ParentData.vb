Partial Module CustomReportInitializer

    ''' <summary>
    ''' Adds one category of the bill of quantities: a parent row titled Title (one per equipment
    ''' type when ByType) and an item row per entry of HashTable in key order. Each entry holds
    ''' Quantity and Cost, and may hold PartNo, Unit, cleanDesc and EquipmentType.
    ''' </summary>
    Private Sub AddParentData(ByRef customData As BillOfQuantitiesDataSet, HashTable As Hashtable, Title As String, Unit As String, ByType As Boolean)
        If HashTable Is Nothing OrElse HashTable.Count = 0 Then Return
        Dim parents As New Dictionary(Of String, BillOfQuantitiesDataSet.ParentItemRow)
        Dim _data As DataView = SortHashtable(HashTable, True)
        For i As Integer = 0 To _data.Count - 1
            Dim key As String = _data(i)("key")
            Dim entry As Hashtable = HashTable(key)
            Dim eqType As String = If(ByType AndAlso entry("EquipmentType") IsNot Nothing, CStr(entry("EquipmentType")), "")
            Dim parentKey As String = If(ByType, Title & "|" & eqType, Title)
            Dim parent As BillOfQuantitiesDataSet.ParentItemRow = Nothing
            If Not parents.TryGetValue(parentKey, parent) Then
                parent = customData.ParentItem.AddParentItemRow(Title, parentKey, 0, Unit, False, eqType)
                parents.Add(parentKey, parent)
            End If
            Dim quantity As Double = If(entry("Quantity") Is Nothing OrElse IsDBNull(entry("Quantity")), 0, CDbl(entry("Quantity")))
            Dim cost As Double = If(entry("Cost") Is Nothing OrElse IsDBNull(entry("Cost")), 0, CDbl(entry("Cost")))
            Dim description As String = If(ByType AndAlso Not String.IsNullOrEmpty(CStr(entry("cleanDesc"))), CStr(entry("cleanDesc")), key)
            Dim itemUnit As String = If(entry("Unit") IsNot Nothing AndAlso Not IsDBNull(entry("Unit")), CStr(entry("Unit")), Unit)
            Dim item As BillOfQuantitiesDataSet.ItemRow = customData.Item.AddItemRow(description, quantity, cost, cost * quantity, parent,
                                                                                    If(entry("PartNo") Is Nothing, "", CStr(entry("PartNo"))), "", False, eqType, itemUnit)
            _copy_boq_sort(item, entry)
            parent.TotalPrice += item.TotalPrice
            TotalCost += item.TotalPrice
        Next
    End Sub

End Module
