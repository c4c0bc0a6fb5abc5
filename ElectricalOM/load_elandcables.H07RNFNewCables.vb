' Appends two copper flexible rubber cable definitions to a catalogue supplied by the caller: one
' single-core and one multicore. Each definition is a Hashtable of named properties. It is stored
' under the catalogue's count at the moment it is inserted, so the keys are consecutive integers
' when the catalogue is filled only this way from empty. Apart from the descriptions, the two
' records differ only in their core flag, table names and code.
Partial Module load_elandcables

    ''' <summary>
    ''' The catalogue is changed in place. Hashtable.Add throws ArgumentException if the key
    ''' cables.Count already exists, which happens when earlier entries used keys outside 0 to
    ''' Count-1.
    ''' </summary>
    Friend Sub load_cables_ELAND_H07RNF_NEW(ByRef cables As Hashtable)
        Dim mcable As Hashtable = Nothing

        mcable = New Hashtable
        ' The record is inserted before it is filled. This works because the catalogue holds a
        ' reference to this same Hashtable, so the later Add calls show up in the stored entry.
        ' With an empty catalogue this record gets key 0 and the next one gets key 1.
        cables.Add(cables.Count, mcable)
        mcable.Add("Standard", "Eland")
        mcable.Add("description", "H07RN-F Single-core EN 50525-2-21 Flexible Rubber Cable 90°C (Generic before 01/06/24)")
        mcable.Add("description_en", "H07RN-F Single-core EN 50525-2-21 Flexible Rubber Cable 90°C (Generic before 01/06/24)")
        mcable.Add("description_new", "H07RN-F Single-core EN 50525-2-21 Flexible Rubber Cable 90°C (Generic before 01/06/24)")
        mcable.Add("description_new_en", "H07RN-F Single-core EN 50525-2-21 Flexible Rubber Cable 90°C (Generic before 01/06/24)")
        mcable.Add("short_description", "ElandH07RN-F")
        mcable.Add("element", "Cu")
        mcable.Add("core", "S")
        ' Both maximum temperatures are 250 and both k factors are 143, so the two fault cases
        ' share the same limits.
        mcable.Add("max_temperature1", 250)
        mcable.Add("max_temperature2", 250)
        mcable.Add("min_temperature", 20)
        mcable.Add("normal_temperature", 90)
        mcable.Add("k1_PhaseFault", 143)
        mcable.Add("k2_PhaseFault", 143)
        mcable.Add("table", "Eland")
        ' This single-core record uses the "-S" variants of all three table names, and the
        ' multicore record uses "-M".
        mcable.Add("table_A", "Eland_New_H07-4F2A-S")
        mcable.Add("table_V", "Eland_New_H07-4F2B-S")
        mcable.Add("table_DC", "Eland_New_H07-4F2B-S_DC")
        mcable.Add("code", "H07RN-F-ELAND-NEW-S")
        mcable.Add("flexible_cable", True)
        mcable.Add("cpc_default", False)
        mcable.Add("insulation", "XLPE")
        mcable.Add("armour", "Όχι")
        mcable.Add("armour_en", "No")
        mcable.Add("link", "https://www.cabledocs.example/cables/eland/2022_h07rn-f-en-50525-2-21-flexible-rubber-cable AD8 0.6_1kv.pdf")
        mcable.Add("manuf", True)
        mcable.Add("h07_ground", True)
        ' Each of these three arrays holds two entries, matched by position. T24_1 pairs with
        ' 24/1/1 and T24_2 pairs with 24/2/3. For single-phase, both positions point to 24/1/1.
        mcable.Add("categories", {4})
        mcable.Add("methods", {"T24_1", "T24_2"})
        mcable.Add("methods_table", {"24/1/1", "24/2/3"})
        mcable.Add("methods_table1ph", {"24/1/1", "24/1/1"})

        ' A new Hashtable is needed here. Reusing the previous one would make the first Add below
        ' throw ArgumentException on the existing "Standard" key.
        mcable = New Hashtable
        cables.Add(cables.Count, mcable)
        mcable.Add("Standard", "Eland")
        mcable.Add("description", "H07RN-F Multicore EN 50525-2-21 Flexible Rubber Cable 90°C (Generic before 01/06/24)")
        mcable.Add("description_en", "H07RN-F Multicore EN 50525-2-21 Flexible Rubber Cable 90°C (Generic before 01/06/24)")
        mcable.Add("description_new", "H07RN-F Multicore EN 50525-2-21 Flexible Rubber Cable 90°C (Generic before 01/06/24)")
        mcable.Add("description_new_en", "H07RN-F Multicore EN 50525-2-21 Flexible Rubber Cable 90°C (Generic before 01/06/24)")
        mcable.Add("short_description", "ElandH07RN-F")
        mcable.Add("element", "Cu")
        mcable.Add("core", "M")
        mcable.Add("max_temperature1", 250)
        mcable.Add("max_temperature2", 250)
        mcable.Add("min_temperature", 20)
        mcable.Add("normal_temperature", 90)
        mcable.Add("k1_PhaseFault", 143)
        mcable.Add("k2_PhaseFault", 143)
        mcable.Add("table", "Eland")
        ' Only core, these table names and code differ from the single-core record, apart from the
        ' descriptions.
        mcable.Add("table_A", "Eland_New_H07-4F2A-M")
        mcable.Add("table_V", "Eland_New_H07-4F2B-M")
        mcable.Add("table_DC", "Eland_New_H07-4F2B-M_DC")
        mcable.Add("code", "H07RN-F-ELAND-NEW-M")
        mcable.Add("flexible_cable", True)
        mcable.Add("cpc_default", False)
        mcable.Add("insulation", "XLPE")
        mcable.Add("armour", "Όχι")
        mcable.Add("armour_en", "No")
        mcable.Add("link", "https://www.cabledocs.example/cables/eland/2022_h07rn-f-en-50525-2-21-flexible-rubber-cable AD8 0.6_1kv.pdf")
        mcable.Add("manuf", True)
        mcable.Add("h07_ground", True)
        mcable.Add("categories", {4})
        mcable.Add("methods", {"T24_1", "T24_2"})
        mcable.Add("methods_table", {"24/1/1", "24/2/3"})
        mcable.Add("methods_table1ph", {"24/1/1", "24/1/1"})

    End Sub

End Module
