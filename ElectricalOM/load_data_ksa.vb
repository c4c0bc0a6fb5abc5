' Appends two KSA copper XLPE non-armoured cable definitions, single-core then multicore, to a
' caller-supplied Hashtable. Each definition is its own Hashtable of named properties. Each is
' stored under the outer table's current count as its key. Its three installation arrays are
' parallel, so one index selects a method and its two table codes.
Partial Module load_data_ksa


    Public Sub load_cable_KSA_XLPE_NonArmour_Cu(ByRef cables As Hashtable)
        Dim table As Hashtable = Nothing

        table = New Hashtable
        ' The entry is stored before it is filled, and the later Adds still show up in it because
        ' the outer table holds the same object. If cables starts empty, single-core gets key 0
        ' and multicore gets key 1. If cables already holds a key equal to its count, Add throws
        ' ArgumentException.
        cables.Add(cables.Count, table)
        table.Add("Standard", "KSA")
        table.Add("description", "Single-core 90°C XLPE non-armoured")
        table.Add("description_en", "Single-core 90°C XLPE non-armoured")
        table.Add("description_new", "Single-core 90°C XLPE non-armoured")
        table.Add("description_new_en", "Single-core 90°C XLPE non-armoured")
        table.Add("short_description", "Cu/XLPE/PVC/Singlecore")
        table.Add("element", "Cu")
        table.Add("core", "S")
        table.Add("max_temperature1", 250)
        table.Add("max_temperature2", 250)
        table.Add("min_temperature", 20)
        table.Add("normal_temperature", 90)
        table.Add("k1_PhaseFault", 143)
        table.Add("k2_PhaseFault", 143)
        table.Add("table", "KSA")
        table.Add("table_A", "KSA_Velsania_Single_XLPE_A")
        table.Add("table_V", "KSA_Velsania_Single_XLPE_B")
        table.Add("table_DC", "KSA_Velsania_Single_XLPE_B_DC")
        table.Add("code", "KSA_Cu/XLPE/PVC/Singlecore")
        ' Only the single-core entry sets this key, so a lookup of "cpc_default" on the multicore
        ' entry returns Nothing.
        table.Add("cpc_default", False) ' √
        ' This holds the same value as armour_en, written in Greek.
        table.Add("armour", "Όχι")
        table.Add("armour_en", "No")
        table.Add("insulation", "XLPE")
        table.Add("form_code", "O")
        table.Add("categories", New Integer() {4, 6, 8}) '√
        ' Index-aligned with methods_table and methods_table1ph; all three hold 32 entries and
        ' must keep the same length and order.
        table.Add("methods", {"K11_1", "K11_2", "K11_3", "K11_31", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "L12_29", "L12_30", "L12_31", "L12_32", "L12_33", "L12_34", "L12_35", "L12_36", "L12_37", "L12_38", "L12_39", "L12_40", "L12_3", "L12_4", "L12_5", "L117_1", "L117_2", "L117_3", "L117_4", "S23_3", "S23_4", "T24_1", "T24_2"})  '√
        ' Read at the same index as methods; for example, index 1 pairs "K11_2" with "11/2/3", and
        ' index 23 pairs "L12_5" with "11/5/3".
        table.Add("methods_table", {"11/1/1", "11/2/3", "11/5/3", "11/1/1", "11/2/3", "11/5/3", "11/1/1", "11/2/3", "11/5/3", "11/3/1", "11/4/3", "11/3/1", "11/4/3", "11/3/1", "11/4/3", "11/3/1", "11/4/3", "11/3/1", "11/4/3", "11/3/1", "11/4/3", "11/3/1", "11/4/3", "11/5/3", "11/3/1", "11/4/3", "11/3/1", "11/4/3", "23/1/1", "23/2/3", "24/1/1", "24/2/3"})  '√
        ' The single-phase counterpart at each index. "/2/3" and "/5/3" codes become "/1/1", and
        ' "/4/3" becomes "/3/1", so index 1 gives "11/1/1".
        table.Add("methods_table1ph", {"11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/3/1", "11/3/1", "11/3/1", "11/3/1", "11/3/1", "11/3/1", "11/3/1", "11/3/1", "11/3/1", "11/3/1", "11/3/1", "11/3/1", "11/3/1", "11/3/1", "11/1/1", "11/3/1", "11/3/1", "11/3/1", "11/3/1", "23/1/1", "23/1/1", "24/1/1", "24/1/1"})  '√


        ' A fresh Hashtable is required, because adding the same keys again to the first entry
        ' would throw.
        table = New Hashtable
        cables.Add(cables.Count, table)
        table.Add("Standard", "KSA")
        table.Add("description", "Multicore 90°C XLPE non-armoured")
        table.Add("description_en", "Multicore 90°C XLPE non-armoured")
        table.Add("description_new", "Multicore 90°C XLPE non-armoured")
        table.Add("description_new_en", "Multicore 90°C XLPE non-armoured")
        table.Add("short_description", "Cu/XLPE/PVC/Multicore")
        table.Add("element", "Cu")
        table.Add("core", "M")
        table.Add("max_temperature1", 250)
        table.Add("max_temperature2", 250)
        table.Add("min_temperature", 20)
        table.Add("normal_temperature", 90)
        table.Add("k1_PhaseFault", 143)
        table.Add("k2_PhaseFault", 143)
        table.Add("table", "KSA")
        table.Add("table_A", "KSA_Velsania_Multi_XLPE_A")
        table.Add("table_V", "KSA_Velsania_Multi_XLPE_B")
        table.Add("table_DC", "KSA_Velsania_Multi_XLPE_B_DC")
        table.Add("code", "KSA_Cu/XLPE/PVC/Multicore")
        table.Add("armour", "Όχι")
        table.Add("armour_en", "No")
        table.Add("insulation", "XLPE")
        table.Add("form_code", "O")
        table.Add("categories", New Integer() {4, 6, 8}) '√
        ' There are 14 methods here, parallel to the two 14-entry code arrays below.
        table.Add("methods", {"K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "M13_10", "M13_11", "L117_1", "L117_2", "S23_3", "S23_4", "T24_1", "T24_2"})  '√
        table.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "23/1/1", "23/2/3", "24/1/1", "24/2/3"})  '√
        ' The "/2/3" codes of methods_table become "/1/1" at the same index.
        table.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "23/1/1", "23/1/1", "24/1/1", "24/1/1"})  '√
    End Sub

End Module
