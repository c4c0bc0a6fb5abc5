' Appends four copper DLO cable definitions to a shared cable collection: single-conductor at 75°C
' and 90°C, then multiconductor at 75°C and 90°C. Each definition is a Hashtable of named
' properties, stored under the collection's running count as its key. Each 90°C entry either
' records the key of the 75°C entry added just before it, or lists terminal temperatures,
' depending on GlobalData.CoreRegulation. The four additions must keep their order, because that
' back reference is computed from cables.Count.
Imports ElectricalOMCommon

Partial Public Module load_data_nec_cables
    '*******************************. NEC 500 USA Cables        *********************************************

#Region "DLO"

#Region "DLO 75 "
    ''' <summary>
    ''' Keys in cables must already be 0 to Count-1; otherwise adding with key cables.Count can hit
    ''' an existing key and throw. For example, with keys 0 to 4 present, the entries added here get
    ''' keys 5, 6, 7 and 8.
    ''' </summary>
    Friend Sub load_cables_NEC_DLO(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing
        '**********************************************************************************************
        cable = New Hashtable()
        ' The entry is stored before it is filled, which works because the Hashtable holds a
        ' reference, so the property additions below appear in the stored entry.
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "NEC US")
        cable.Add("description", "NEC USA DLO Single conductor cable Run to 75°C")
        cable.Add("description_en", "NEC USA DLO Single conductor cable Run to 75°C")
        cable.Add("description_new", "NEC USA DLO Single conductor cable Run to 75°C")
        cable.Add("description_new_en", "NEC USA DLO Single conductor cable Run to 75°C")
        cable.Add("short_description", "NEC USA 75 DLO Single")
        cable.Add("element", "Cu") 'Cu: Copper, Al: Aluminium
        cable.Add("core", "S") 'S: Single, M: Multiconductor
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 75)
        cable.Add("k1_PhaseFault", 151)
        cable.Add("k2_PhaseFault", 151)
        cable.Add("table", "DLO")
        ' The table names are the code value plus a suffix: _A for table_A, _B for table_V, and
        ' _B_DC for table_DC.
        cable.Add("table_A", "NEC-USA-DLO-75-S_A")
        cable.Add("table_V", "NEC-USA-DLO-75-S_B")
        cable.Add("table_DC", "NEC-USA-DLO-75-S_B_DC")
        cable.Add("code", "NEC-USA-DLO-75-S")
        ' armour holds the non-English text and armour_en the English one, so both must be changed
        ' together.
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "PVC")

        cable.Add("form_code", "O")

        cable.Add("categories", {3, 4, 6})
        ' methods, methods_table and methods_table1ph are parallel six-element arrays matched by
        ' position. For example, NEC500_16 pairs with "1/2/3" in methods_table and with "1/1/1" in
        ' methods_table1ph.
        cable.Add("methods", {"NEC500_15", "NEC500_16", "NEC500_13", "NEC500_14", "NEC500_17", "NEC500_18"})
        ' For the single-conductor entries, the last four methods start with 3, while the
        ' multiconductor entries below use 1 in every position.
        cable.Add("methods_table", {"1/1/1", "1/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3"})
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1"})

        '*************************************************************************************************

        cable = New Hashtable()
        ' The key of this entry is one more than the key of the 75°C single-conductor entry added
        ' just above.
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "NEC US")
        cable.Add("description", "NEC USA DLO Single conductor cable 90°C")
        cable.Add("description_en", "NEC USA DLO Single conductor cable 90°C")
        cable.Add("description_new", "NEC USA DLO Single conductor cable 90°C")
        cable.Add("description_new_en", "NEC USA DLO Single conductor cable 90°C")
        cable.Add("short_description", "NEC USA 90 DLO Single")
        cable.Add("element", "Cu") 'Cu: Copper, Al: Aluminium
        cable.Add("core", "S") 'S: Single, M: Multiconductor
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "DLO")
        cable.Add("table_A", "NEC-USA-DLO-90-S_A")
        cable.Add("table_V", "NEC-USA-DLO-90-S_B")
        cable.Add("table_DC", "NEC-USA-DLO-90-S_B_DC")
        cable.Add("code", "NEC-USA-DLO-90-S")

        ' Once this entry is added, cables.Count equals its key plus one, so Count - 2 is the key
        ' of the previous entry. For example, if cables held 10 entries on entry, the 75°C entry
        ' got key 10, this one got key 11, Count is 12, and Run70 is 10.
        If GlobalData.CoreRegulation <> GlobalData.EnumCoreRegulation.RunCable_Terminal_temperature Then
            cable.Add("Run70", cables.Count - 2)
        Else
            cable.Add("Terminal", {"75", "90"})
        End If

        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")

        cable.Add("form_code", "O")

        cable.Add("categories", {3, 4, 6})
        cable.Add("methods", {"NEC500_15", "NEC500_16", "NEC500_13", "NEC500_14", "NEC500_17", "NEC500_18"})
        cable.Add("methods_table", {"1/1/1", "1/2/3", "3/1/1", "3/2/3", "3/1/1", "3/2/3"})
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "3/1/1", "3/1/1", "3/1/1", "3/1/1"})

        '*************************************************************************************************
        cable = New Hashtable()
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "NEC US")
        cable.Add("description", "NEC USA DLO Multiconductor cable Run to 75°C")
        cable.Add("description_en", "NEC USA DLO Multiconductor cable Run to 75°C")
        cable.Add("description_new", "NEC USA DLO Multiconductor cable Run to 75°C")
        cable.Add("description_new_en", "NEC USA DLO Multiconductor cable Run to 75°C")
        cable.Add("short_description", "NEC USA DLO 75")
        cable.Add("element", "Cu") 'Cu: Copper, Al: Aluminium
        cable.Add("core", "M") 'S: Single, M: Multiconductor
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 75)
        cable.Add("k1_PhaseFault", 151)
        cable.Add("k2_PhaseFault", 151)
        cable.Add("table", "DLO")
        cable.Add("table_A", "NEC-USA-DLO-75-M_A")
        cable.Add("table_V", "NEC-USA-DLO-75-M_B")
        cable.Add("table_DC", "NEC-USA-DLO-75-M_B_DC")
        cable.Add("code", "NEC-USA-DLO-75-M")
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "PVC")

        cable.Add("form_code", "O")

        cable.Add("categories", {3, 4, 6})
        cable.Add("methods", {"NEC500_15", "NEC500_16", "NEC500_13", "NEC500_14", "NEC500_17", "NEC500_18"})
        ' Multiconductor entries use "1/..." for every method, in both the three-phase and the
        ' single-phase arrays.
        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})

        '*************************************************************************************************
        cable = New Hashtable()
        ' This entry takes key Count, directly after the single-conductor 90°C entry.
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "NEC US")
        cable.Add("description", "NEC USA DLO Multiconductor cable 90°C")
        cable.Add("description_en", "NEC USA DLO Multiconductor cable 90°C")
        cable.Add("description_new", "NEC USA DLO Multiconductor cable 90°C")
        cable.Add("description_new_en", "NEC USA DLO Multiconductor cable 90°C")
        cable.Add("short_description", "NEC USA DLO 90")
        cable.Add("element", "Cu") 'Cu: Copper, Al: Aluminium
        cable.Add("core", "M") 'S: Single, M: Multiconductor
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "DLO")
        cable.Add("table_A", "NEC-USA-DLO-90-M_A")
        cable.Add("table_V", "NEC-USA-DLO-90-M_B")
        cable.Add("table_DC", "NEC-USA-DLO-90-M_B_DC")
        cable.Add("code", "NEC-USA-DLO-90-M")
        ' The same Count - 2 arithmetic points at the 75°C multiconductor entry added just above.
        ' Reordering the four blocks, or inserting another entry between a 75°C and 90°C pair,
        ' would point Run70 at the wrong cable.
        If GlobalData.CoreRegulation <> GlobalData.EnumCoreRegulation.RunCable_Terminal_temperature Then
            cable.Add("Run70", cables.Count - 2)
        Else
            cable.Add("Terminal", {"75", "90"})
        End If

        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")

        cable.Add("form_code", "O")

        ' The categories and methods are identical across all four entries; only methods_table and
        ' methods_table1ph differ between the single-conductor and multiconductor pairs.
        cable.Add("categories", {3, 4, 6})
        cable.Add("methods", {"NEC500_15", "NEC500_16", "NEC500_13", "NEC500_14", "NEC500_17", "NEC500_18"})
        cable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})


    End Sub

#End Region

#End Region

End Module
