' Collects the protective devices of electrical elements into a bill of quantities.
' AddProtectiveDevice turns each device an element uses into a text key and counts repeats of that
' key in a shared Hashtable, where each key holds its own Hashtable of fields. It also adds one
' row per new key to the material-cost grid. AddProtectiveDevicesData later reads the same
' Hashtable through a sorted view and writes one item row per key, adding each row's price times
' quantity to running totals. The shared Hashtable links the two, so AddProtectiveDevice must run
' for the elements before AddProtectiveDevicesData reads the entries.
Imports DevExpress.Spreadsheet
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Alerter
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSpreadsheet
Imports DevExpress.XtraSpreadsheet.Utils
Imports Newtonsoft.Json
Imports System.ComponentModel
Imports System.Data
Imports MiviTro.Geometry
Imports MiviTro.Render
Imports MiviTro.Serialize
Imports MiviTro.SpreadSheet
Imports WorkFlowDesigner.Models
Imports Formatting = Newtonsoft.Json.Formatting

Partial Module CustomReportInitializer

    ''' <summary>
    ''' Checks each device kind in turn and builds its key from several parts. It starts with the
    ''' phase type and description, then adds the manufacturer, device-type and family names for
    ''' non-generic devices. Elements excluded from checks get an "[Existing] " prefix, and with
    ''' GroupEquipType the equipment tag goes in front with no separator. For example, type 3,
    ''' description "C 16A", excluded, tag "DB1" gives "DB1[Existing] [3Ph] C 16A", and cleanDesc
    ''' holds the key without the tag. A db element can count up to seven devices in one call.
    ''' </summary>
    Private Sub AddProtectiveDevice(ByVal element As ElectricalOMCommon.element, ByVal HashTable As Hashtable, ByVal mc As MaterialCost, Optional ByVal GroupEquipType As Boolean = False)
        Dim ProtectionDecr As String
        Dim CleanDecr As String = Nothing
        If element.useCPD Then
            Dim Devica_instance As ElectricalOMCommon.DeviceIn = element.DeviceInSC
            ProtectionDecr = "[" & element.type & "Ph] " & element.protection_description(True, True)
            If Devica_instance.IsGeneric = False Then ProtectionDecr = ProtectionDecr & " " & Devica_instance.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & "\" & Devica_instance.DeviceFamelyParent.DeviceType.Name & "\" & Devica_instance.DeviceFamelyParent.Name
            If element.ExcludeFromChecks = True Then ProtectionDecr = "[Existing] " & ProtectionDecr
            If GroupEquipType = True Then
                CleanDecr = ProtectionDecr
                ' The tag prefix makes the same device under different equipment tags count as
                ' separate entries, while cleanDesc keeps the shared text. When GroupEquipType is
                ' False, cleanDesc stays Nothing.
                If Not element._EqTag Is Nothing Then ProtectionDecr = element._EqTag & ProtectionDecr
            End If
            ' A key seen before only raises its Quantity. The grid row and the other fields keep
            ' what the first element wrote, so the grid gets exactly one row per distinct key.
            If HashTable.ContainsKey(ProtectionDecr) Then
                HashTable(ProtectionDecr)("Quantity") += 1
            Else
                HashTable.Add(ProtectionDecr, New Hashtable())
                HashTable(ProtectionDecr).Add("Quantity", 1)
                HashTable(ProtectionDecr).Add("Cost", 0)
                ' Index is the grid row count taken before the new row is added below. For
                ' example, it is 2 when two rows already exist.
                HashTable(ProtectionDecr).Add("Index", mc.DataGridProtectiveDevices.Rows.Count)
                HashTable(ProtectionDecr).Add("cleanDesc", CleanDecr)
                HashTable(ProtectionDecr).Add("EquipmentType", element._EqTag)
                ' Only this block's entries get Old_Description: the key itself for 1- or 3-pole
                ' devices, and "None" for any other pole count. It is written only when the entry
                ' is created, so the first element to add a key decides it.
                If element.CPDPoles = 1 Or element.CPDPoles = 3 Then
                    HashTable(ProtectionDecr).Add("Old_Description", ProtectionDecr)
                Else
                    HashTable(ProtectionDecr).Add("Old_Description", "None")
                End If
                mc.DataGridProtectiveDevices.Rows.Add(ProtectionDecr, 0)
            End If
            ' _boq_sort gets the entry, a device-kind number and the device's rating. The number
            ' is 0 here and for the incomer short-circuit device, 1 for the RCD blocks, 2 for the
            ' switch and 3 for SPDs. It runs on every call, not only when a key is new.
            _boq_sort(HashTable(ProtectionDecr), 0, element.Inn, 0)
        End If

        If element.use_rcd Then
            Dim Devica_instance As ElectricalOMCommon.DeviceIn = element.DeviceInRCD
            ProtectionDecr = "[" & element.type & "Ph] " & element.getUseRCDDescription(True, True)
            If Devica_instance.IsGeneric = False Then ProtectionDecr = ProtectionDecr & " " & Devica_instance.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & "\" & Devica_instance.DeviceFamelyParent.DeviceType.Name & "\" & Devica_instance.DeviceFamelyParent.Name
            If element.ExcludeFromChecks = True Then ProtectionDecr = "[Existing] " & ProtectionDecr
            ' Reset so that the CleanDecr set by the block above does not carry into this entry
            ' when GroupEquipType is False.
            CleanDecr = Nothing
            If GroupEquipType = True Then
                CleanDecr = ProtectionDecr
                If Not element._EqTag Is Nothing Then ProtectionDecr = element._EqTag & ProtectionDecr
            End If
            If HashTable.ContainsKey(ProtectionDecr) Then
                HashTable(ProtectionDecr)("Quantity") += 1
            Else
                HashTable.Add(ProtectionDecr, New Hashtable())
                HashTable(ProtectionDecr).Add("Quantity", 1)
                HashTable(ProtectionDecr).Add("Cost", 0)
                HashTable(ProtectionDecr).Add("Index", mc.DataGridProtectiveDevices.Rows.Count)
                HashTable(ProtectionDecr).Add("cleanDesc", CleanDecr)
                HashTable(ProtectionDecr).Add("EquipmentType", element._EqTag)
                mc.DataGridProtectiveDevices.Rows.Add(ProtectionDecr, 0)
            End If
            _boq_sort(HashTable(ProtectionDecr), 1, element.Inn_RCD, 0)
        End If


        ' SPD keys get no manufacturer suffix. An element SPD and an incomer SPD with equal type,
        ' settings text, existing flag and tag build the same key, so they add to one Quantity.
        If element.SPD Then
            ProtectionDecr = "[" & element.type & "Ph] SPD " & element.SPDSettings.Description()
            If element.ExcludeFromChecks = True Then ProtectionDecr = "[Existing] " & ProtectionDecr
            CleanDecr = Nothing
            If GroupEquipType = True Then
                CleanDecr = ProtectionDecr
                If Not element._EqTag Is Nothing Then ProtectionDecr = element._EqTag & ProtectionDecr
            End If
            If HashTable.ContainsKey(ProtectionDecr) Then
                HashTable(ProtectionDecr)("Quantity") += 1
            Else
                HashTable.Add(ProtectionDecr, New Hashtable())
                HashTable(ProtectionDecr).Add("Quantity", 1)
                HashTable(ProtectionDecr).Add("Cost", 0)
                HashTable(ProtectionDecr).Add("Index", mc.DataGridProtectiveDevices.Rows.Count)
                HashTable(ProtectionDecr).Add("cleanDesc", CleanDecr)
                HashTable(ProtectionDecr).Add("EquipmentType", element._EqTag)
                mc.DataGridProtectiveDevices.Rows.Add(ProtectionDecr, 0)
            End If
            _boq_sort(HashTable(ProtectionDecr), 3, 0, 0)
        End If

        ' Only db elements have incomer devices and isolating switches. For any other element, the
        ' method ends after the three element-level checks above.
        If element.TreeNodeType = ElectricalOMCommon.Tree.TreeNode.EnumTreeNodeType.db Then
            ' The implicit conversion to db relies on the TreeNodeType check above; an element
            ' object of another class would make the conversion throw.
            Dim _db As ElectricalOMCommon.db = element
            ' The incomer blocks use the db's own devices, descriptions and ratings, but take the
            ' phase type, existing flag and tag from the element.
            If _db.useIncomerSC Then
                ProtectionDecr = "[" & element.type & "Ph] " & _db.IncomerDescriptionSC()
                Dim Devica_instance As ElectricalOMCommon.DeviceIn = _db.DeviceInIncomerSC
                If Devica_instance.IsGeneric = False Then ProtectionDecr = ProtectionDecr & " " & Devica_instance.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & "\" & Devica_instance.DeviceFamelyParent.DeviceType.Name & "\" & Devica_instance.DeviceFamelyParent.Name
                If element.ExcludeFromChecks = True Then ProtectionDecr = "[Existing] " & ProtectionDecr
                CleanDecr = Nothing
                If GroupEquipType = True Then
                    CleanDecr = ProtectionDecr
                    If Not element._EqTag Is Nothing Then ProtectionDecr = element._EqTag & ProtectionDecr
                End If
                If HashTable.ContainsKey(ProtectionDecr) Then
                    HashTable(ProtectionDecr)("Quantity") += 1
                Else
                    HashTable.Add(ProtectionDecr, New Hashtable())
                    HashTable(ProtectionDecr).Add("Quantity", 1)
                    HashTable(ProtectionDecr).Add("Cost", 0)
                    HashTable(ProtectionDecr).Add("Index", mc.DataGridProtectiveDevices.Rows.Count)
                    HashTable(ProtectionDecr).Add("cleanDesc", CleanDecr)
                    HashTable(ProtectionDecr).Add("EquipmentType", element._EqTag)
                    mc.DataGridProtectiveDevices.Rows.Add(ProtectionDecr, 0)
                End If
                _boq_sort(HashTable(ProtectionDecr), 0, _db.IncomerInn, 0)
            End If

            If _db.useIncomerEarth Then

                ProtectionDecr = "[" & element.type & "Ph] " & _db.IncomerDescriptionEARTH()
                Dim Devica_instance As ElectricalOMCommon.DeviceIn = _db.DeviceInIncomerRCD
                If Devica_instance.IsGeneric = False Then ProtectionDecr = ProtectionDecr & " " & Devica_instance.DeviceFamelyParent.DeviceType.DeviceFamelyManufacure.Name & "\" & Devica_instance.DeviceFamelyParent.DeviceType.Name & "\" & Devica_instance.DeviceFamelyParent.Name
                If element.ExcludeFromChecks = True Then ProtectionDecr = "[Existing] " & ProtectionDecr
                CleanDecr = Nothing
                If GroupEquipType = True Then
                    CleanDecr = ProtectionDecr
                    If Not element._EqTag Is Nothing Then ProtectionDecr = element._EqTag & ProtectionDecr
                End If
                If HashTable.ContainsKey(ProtectionDecr) Then
                    HashTable(ProtectionDecr)("Quantity") += 1
                Else
                    HashTable.Add(ProtectionDecr, New Hashtable())
                    HashTable(ProtectionDecr).Add("Quantity", 1)
                    HashTable(ProtectionDecr).Add("Cost", 0)
                    HashTable(ProtectionDecr).Add("Index", mc.DataGridProtectiveDevices.Rows.Count)
                    HashTable(ProtectionDecr).Add("cleanDesc", CleanDecr)
                    HashTable(ProtectionDecr).Add("EquipmentType", element._EqTag)
                    mc.DataGridProtectiveDevices.Rows.Add(ProtectionDecr, 0)
                End If
                _boq_sort(HashTable(ProtectionDecr), 1, _db.IncomerInn_RCD, 0)
            End If
            If _db.use_isolating_switch Then

                ' The switch key comes only from the switch type and ampere rating, so switches
                ' never carry a manufacturer suffix. For example, type "X" rated 63 on a 3-phase
                ' element gives "[3Ph] SWITCH X/63A".
                ProtectionDecr = "[" & element.type & "Ph] " & "SWITCH " & _db.isolating_switch_type & "/" & _db.isolating_switch_ampare & "A"
                If element.ExcludeFromChecks = True Then ProtectionDecr = "[Existing] " & ProtectionDecr
                CleanDecr = Nothing
                If GroupEquipType = True Then
                    CleanDecr = ProtectionDecr
                    If Not element._EqTag Is Nothing Then ProtectionDecr = element._EqTag & ProtectionDecr
                End If
                If HashTable.ContainsKey(ProtectionDecr) Then
                    HashTable(ProtectionDecr)("Quantity") += 1
                Else
                    HashTable.Add(ProtectionDecr, New Hashtable())
                    HashTable(ProtectionDecr).Add("Quantity", 1)
                    HashTable(ProtectionDecr).Add("Cost", 0)
                    HashTable(ProtectionDecr).Add("Index", mc.DataGridProtectiveDevices.Rows.Count)
                    HashTable(ProtectionDecr).Add("cleanDesc", CleanDecr)
                    HashTable(ProtectionDecr).Add("EquipmentType", element._EqTag)
                    mc.DataGridProtectiveDevices.Rows.Add(ProtectionDecr, 0)
                End If
                ' The switch passes its ampere rating as the value given to _boq_sort. The SPD
                ' blocks pass 0 instead.
                _boq_sort(HashTable(ProtectionDecr), 2, _db.isolating_switch_ampare, 0)
            End If
            If _db.useIncomerSPD Then
                ProtectionDecr = "[" & element.type & "Ph] SPD " & _db.SPDSettings.Description()
                If element.ExcludeFromChecks = True Then ProtectionDecr = "[Existing] " & ProtectionDecr
                CleanDecr = Nothing
                If GroupEquipType = True Then
                    CleanDecr = ProtectionDecr
                    If Not element._EqTag Is Nothing Then ProtectionDecr = element._EqTag & ProtectionDecr
                End If
                If HashTable.ContainsKey(ProtectionDecr) Then
                    HashTable(ProtectionDecr)("Quantity") += 1
                Else
                    HashTable.Add(ProtectionDecr, New Hashtable())
                    HashTable(ProtectionDecr).Add("Quantity", 1)
                    HashTable(ProtectionDecr).Add("Cost", 0)
                    HashTable(ProtectionDecr).Add("Index", mc.DataGridProtectiveDevices.Rows.Count)
                    HashTable(ProtectionDecr).Add("cleanDesc", CleanDecr)
                    HashTable(ProtectionDecr).Add("EquipmentType", element._EqTag)
                    mc.DataGridProtectiveDevices.Rows.Add(ProtectionDecr, 0)
                End If
                _boq_sort(HashTable(ProtectionDecr), 3, 0, 0)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Writes one item row per collected key, in the order of the DataView returned by
    ''' SortHashtable. Each row's key and parent key come from that view. Its quantity, part number
    ''' and unit cost come from the Hashtable entry stored under that key.
    ''' </summary>
    Private Sub AddProtectiveDevicesData(ByVal customData As BillOfQuantitiesDataSet, ByVal HashTable As Hashtable)
        Dim SortedDT As DataView = SortHashtable(HashTable, True)
        ' The view is read by position from 0 to Count - 1, so an empty Hashtable adds no rows and
        ' leaves the totals unchanged.
        For i As Long = 0 To SortedDT.Count - 1
            Dim Descr As String = SortedDT(i)("key")
            Dim NewRow As BillOfQuantitiesDataSet.ItemRow = customData.Item.NewRow
            NewRow.Parent_key = SortedDT(i)("parent_key")
            NewRow.Description = Descr
            NewRow.Num = HashTable(Descr)("Quantity")
            ' PartNo is read from the entry as is; AddProtectiveDevice creates entries without a
            ' PartNo field, so its value here depends on what was added to the entry after
            ' creation.
            NewRow.PartNo = HashTable(Descr)("PartNo")
            ' Cost is 0 when AddProtectiveDevice creates the entry. The unit price therefore stays
            ' 0 unless the entry's Cost changes before this method runs.
            NewRow.Price_per_Unit = HashTable(Descr)("Cost")

            ' The total is unit cost times counted quantity. For example, Cost 12.5 and Quantity 4
            ' give a TotalPrice of 50.
            NewRow.TotalPrice = HashTable(Descr)("Cost") * HashTable(Descr)("Quantity")
            customData.Item.Rows.Add(NewRow)
            ' Every row's total is added to the overall and the protective-device totals.
            TotalCost += NewRow.TotalPrice
            ' Neither total is reset here, so repeated calls keep adding to whatever values the
            ' totals already hold.
            TotalPDCost += NewRow.TotalPrice
        Next
    End Sub


End Module
