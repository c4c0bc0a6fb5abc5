' Builds cable descriptors for three Eland cable families (NA2XY aluminium, EV ProInstall and
' MCMK) and appends each to a caller-supplied Hashtable. Each descriptor is a Hashtable keyed by
' property-name strings, and it is stored in the outer table under the integer key cables.Count.
' Every routine follows the same order: create the descriptor, insert it into the outer table,
' then fill in its fields. The armoured families also carry nested Hashtables keyed by Double, and
' these nested tables must be created before anything is added to them.
Imports ElectricalOM
Namespace Global.MidaTra
Partial Module load_elandcables


    ''' <summary>
    ''' Appends two descriptors, single core then multi core, whose fields differ only in core
    ''' letter, table names and the three method arrays.
    ''' </summary>
    Friend Sub load_ElandNA2XYAluminiumXLPE(ByVal cables As Hashtable)

        Dim newCable As Hashtable = Nothing

        newCable = New Hashtable
        ' The key is the count before insertion, so entries filled only by these routines get keys
        ' 0, 1, 2 and so on. Hashtable.Add throws ArgumentException if that integer key is already
        ' present. Inserting the reference before the fields are added still works, because the
        ' stored object is the one the later Adds fill.
        cables.Add(cables.Count, newCable)
        ' Hashtable.Add throws on a repeated key, so each property name may appear only once per
        ' descriptor. A key a family never sets, such as table_DC here, reads back as Nothing.
        newCable.Add("Standard", "Eland")
        newCable.Add("description", "Eland NA2XY Single Core Aluminium XLPE PVC - 0.6/1kV")
        newCable.Add("description_en", "Eland NA2XY Single Core Aluminium XLPE PVC - 0.6/1kV")
        newCable.Add("description_new", "Eland NA2XY Single Core Aluminium XLPE PVC - 0.6/1kV")
        newCable.Add("description_new_en", "Eland NA2XY Single Core Aluminium XLPE PVC - 0.6/1kV")
        newCable.Add("short_description", "ElandNA2XY/S/Al")
        newCable.Add("element", "Al")
        newCable.Add("core", "S")
        newCable.Add("max_temperature1", 250)
        newCable.Add("max_temperature2", 250)
        newCable.Add("min_temperature", 20)
        newCable.Add("normal_temperature", 70)
        newCable.Add("k1_PhaseFault", 94)
        newCable.Add("k2_PhaseFault", 94)
        newCable.Add("table", "NA2XY")
        ' The table names carry the same S or M letter as the core field, so both must be changed
        ' together.
        newCable.Add("table_A", "ElandNA2XY-S_A")
        newCable.Add("table_V", "ElandNA2XY-S_B")
        newCable.Add("code", "ElandNA2XY/S/Al")
        newCable.Add("cpc_default", False)
        newCable.Add("flexible_cable", True)
        ' armour holds the localized text and armour_en its English counterpart. Both must be
        ' updated together.
        newCable.Add("armour", "Όχι")
        newCable.Add("armour_en", "No")
        newCable.Add("insulation", "XLPE")
        newCable.Add("form_code", "O")
        newCable.Add("categories", {4, 6})
        ' methods, methods_table and methods_table1ph are index-aligned and each has 16 entries
        ' here. Adding or removing a method code means editing the same position in all three
        ' arrays.
        newCable.Add("methods", {"K11_1", "K11_2", "K11_3", "K11_31", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "T24_1", "T24_2"})
        newCable.Add("methods_table", {"1/1/1", "1/2/3", "1/3/3", "1/1/1", "1/2/3", "1/3/3", "1/1/1", "1/2/3", "1/3/3", "1/1/1", "1/2/3", "1/3/3", "1/1/1", "1/2/3", "24/1/1", "24/3/3"})
        ' Each 1ph entry keeps the first number of the matching methods_table entry and sets the
        ' other two to 1. For example, "1/2/3" becomes "1/1/1" and "24/3/3" becomes "24/1/1".
        newCable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1"})
        newCable.Add("link", "http://datasheets.example/cables/eland/na2xy-aluminium-conductor-xlpe-pvc-0-6-1kv-cable.pdf")
        newCable.Add("manuf", True)

        newCable = New Hashtable
        cables.Add(cables.Count, newCable)
        newCable.Add("Standard", "Eland")
        newCable.Add("description", "Eland NA2XY Multi Core Aluminium XLPE PVC - 0.6/1kV")
        newCable.Add("description_en", "Eland NA2XY Multi Core Aluminium XLPE PVC - 0.6/1kV")
        newCable.Add("description_new", "Eland NA2XY Multi Core Aluminium XLPE PVC - 0.6/1kV")
        newCable.Add("description_new_en", "Eland NA2XY Multi Core Aluminium XLPE PVC - 0.6/1kV")
        newCable.Add("short_description", "ElandNA2XY/M/Al")
        newCable.Add("element", "Al")
        newCable.Add("core", "M")
        newCable.Add("max_temperature1", 250)
        newCable.Add("max_temperature2", 250)
        newCable.Add("min_temperature", 20)
        newCable.Add("normal_temperature", 70)
        newCable.Add("k1_PhaseFault", 94)
        newCable.Add("k2_PhaseFault", 94)
        newCable.Add("table", "NA2XY")
        newCable.Add("table_A", "ElandNA2XY-M_A")
        newCable.Add("table_V", "ElandNA2XY-M_B")
        newCable.Add("code", "ElandNA2XY/M/Al")
        newCable.Add("cpc_default", False)
        newCable.Add("flexible_cable", True)
        newCable.Add("armour", "Όχι")
        newCable.Add("armour_en", "No")
        newCable.Add("insulation", "XLPE")
        newCable.Add("form_code", "O")
        newCable.Add("categories", {4, 6})
        ' The multi-core arrays are also index-aligned, with 12 entries in each.
        newCable.Add("methods", {"K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "T24_1", "T24_2"})
        newCable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "24/1/1", "24/2/3"})
        newCable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1"})
        newCable.Add("link", "http://datasheets.example/cables/eland/na2xy-aluminium-conductor-xlpe-pvc-0-6-1kv-cable.pdf")
        newCable.Add("manuf", True)


    End Sub
    ''' <summary>
    ''' Appends one copper, steel-armoured descriptor. It is the only one in this module with a
    ''' table_DC name, and its armour section tables each hold a single entry.
    ''' </summary>
    Friend Function load_ElandEVProinstall(ByVal cables As Hashtable)

        Dim newCable As Hashtable = Nothing


        newCable = New Hashtable
        cables.Add(cables.Count, newCable)
        newCable.Add("Standard", "Eland")
        newCable.Add("description", "Eland EV ProInstall Cat6A SWA LSZH")
        newCable.Add("description_en", "Eland EV ProInstall Cat6A SWA LSZH")
        newCable.Add("description_new", "Eland EV ProInstall Cat6A SWA LSZH")
        newCable.Add("description_new_en", "Eland EV ProInstall Cat6A SWA LSZH")
        newCable.Add("short_description", "ElandProEV/M/Cu")
        newCable.Add("element", "Cu")
        newCable.Add("core", "M")
        newCable.Add("max_temperature1", 250)
        newCable.Add("max_temperature2", 250)
        newCable.Add("min_temperature", 20)
        newCable.Add("normal_temperature", 80)
        newCable.Add("k1_PhaseFault", 143)
        newCable.Add("k2_PhaseFault", 143)
        newCable.Add("table", "ElandEV")
        newCable.Add("table_A", "ElandProEV_A")
        newCable.Add("table_V", "ElandProEV_B")
        newCable.Add("table_DC", "ElandProEV_B_DC")
        newCable.Add("code", "ElandProEV/M/Cu")
        newCable.Add("cpc_default", False)
        newCable.Add("armour", "Χάλυβας")
        newCable.Add("armour_en", "Steel")
        newCable.Add("insulation", "XLPE")
        newCable.Add("form_code", "G")
        ' categories is an Integer array. Here it is {1, 6}, compared with {4, 6} for NA2XY and
        ' {1, 4, 6} for MCMK.
        newCable.Add("categories", {1, 6})
        newCable.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        newCable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3", "11/1/1", "11/2/3"})
        newCable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1", "11/1/1"})
        newCable.Add("link", "https://www.datasheets.example/cables/eland/eland_evpro.pdf")
        newCable.Add("manuf", True)
        ' The reactance coefficient is 0 for this cable, whereas MCMK uses the same value for R
        ' and X.
        newCable.Add("armourCoefficientR", 0.159)
        newCable.Add("armourCoefficientX", 0)
        ' The values are typed As Object, so the later .add calls are late-bound and need Option
        ' Strict Off.
        newCable.Add("armourSections2core", New Hashtable)
        newCable.Add("armourSections3core", New Hashtable)
        newCable.Add("armourSections4core", New Hashtable)

        ' The keys are boxed Doubles, and a boxed Int32 6 is not Equal to a boxed Double 6.0. A
        ' lookup must therefore pass 6.0, not 6, to find the entry. Cores 2 and 3 map to 23, and
        ' cores 4 and 5 map to 40.
        newCable("armourSections2core").add(6.0, 23)
        newCable("armourSections3core").add(6.0, 23)
        newCable("armourSections4core").add(6.0, 40)

        ' This Add must come before the .add on the next line. Otherwise the indexer returns
        ' Nothing and the late-bound call fails with a NullReferenceException.
        newCable.Add("armourSections5core", New Hashtable)

        newCable("armourSections5core").add(6.0, 40)

        newCable.Add("k_CPC_ARMOUR", 46)
        ' The enum member chosen here (PVC) differs from the one the MCMK cable uses (ARMOUR_PVC).
        newCable.Add("temp_CPC_ARMOUR", Globals.Cable_Working_Temp.PVC)

    End Function

    ''' <summary>
    ''' Appends one copper multi-core descriptor marked IsArmourSheath. It has full 14-entry armour
    ''' section tables for 2 to 5 cores.
    ''' </summary>
    Friend Function load_ElandMCMKCable(ByVal cables As Hashtable)

        Dim newCable As Hashtable = Nothing


        newCable = New Hashtable
        cables.Add(cables.Count, newCable)
        newCable.Add("Standard", "Eland")
        newCable.Add("description", "Eland MCMK Cable")
        newCable.Add("description_en", "Eland MCMK Cable")
        newCable.Add("description_new", "Eland MCMK Cable")
        newCable.Add("description_new_en", "Eland MCMK Cable")
        newCable.Add("short_description", "ElandMCMK/M/Cu")
        newCable.Add("element", "Cu")
        newCable.Add("core", "M")
        ' Unlike the other two families, this cable has different values for the two maximum
        ' temperatures (160 and 140) and the two k factors (115 and 103).
        newCable.Add("max_temperature1", 160)
        newCable.Add("max_temperature2", 140)
        newCable.Add("min_temperature", 20)
        newCable.Add("normal_temperature", 70)
        newCable.Add("k1_PhaseFault", 115)
        newCable.Add("k2_PhaseFault", 103)
        newCable.Add("table", "MCMK")
        newCable.Add("table_A", "ElandMCMK_A")
        newCable.Add("table_V", "ElandMCMK_B")
        newCable.Add("code", "ElandMCMK/M/Cu")
        newCable.Add("cpc_default", False)
        newCable.Add("armour", "Χαλκός")
        newCable.Add("armour_en", "Copper")
        newCable.Add("insulation", "PVC")
        newCable.Add("form_code", "O")
        newCable.Add("categories", {1, 4, 6})
        ' All three arrays hold 22 entries at matching positions. The last four use the 24 prefix
        ' and the rest use 1.
        newCable.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "S23_1", "S23_2", "T24_1", "T24_2"})
        newCable.Add("methods_table", {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "24/1/1", "24/2/3", "24/1/1", "24/2/3"})
        newCable.Add("methods_table1ph", {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1", "24/1/1", "24/1/1"})
        newCable.Add("link", "https://datasheets.example/cables/eland/eland-mcmk.pdf")
        newCable.Add("manuf", True)
        ' IsArmourSheath is set only on this family. For the others the key is absent and reads
        ' back as Nothing.
        newCable.Add("IsArmourSheath", True)
        newCable.Add("armourCoefficientR", 0.020412)
        newCable.Add("armourCoefficientX", 0.020412)
        newCable.Add("armourSections2core", New Hashtable)
        newCable.Add("armourSections3core", New Hashtable)
        newCable.Add("armourSections4core", New Hashtable)

        ' Each key from 1.5 to 240.0 maps to a value no larger than itself. Values equal the key
        ' up to 16, then step through 16, 16, 25, 35, 50, 70, 70, 95 and 120. For example, 150.0
        ' gives 70 and 35.0 gives 16. The 1.5 and 2.5 values are boxed Doubles, while the rest are
        ' Integers.
        newCable("armourSections2core").add(1.5, 1.5)
        newCable("armourSections2core").add(2.5, 2.5)
        newCable("armourSections2core").add(6.0, 6)
        newCable("armourSections2core").add(10.0, 10)
        newCable("armourSections2core").add(16.0, 16)
        newCable("armourSections2core").add(25.0, 16)
        newCable("armourSections2core").add(35.0, 16)
        newCable("armourSections2core").add(50.0, 25)
        newCable("armourSections2core").add(70.0, 35)
        newCable("armourSections2core").add(95.0, 50)
        newCable("armourSections2core").add(120.0, 70)
        newCable("armourSections2core").add(150.0, 70)
        newCable("armourSections2core").add(185.0, 95)
        newCable("armourSections2core").add(240.0, 120)

        ' The 3-core table repeats the 2-core table exactly. A change to one size must be copied
        ' into all four tables.
        newCable("armourSections3core").add(1.5, 1.5)
        newCable("armourSections3core").add(2.5, 2.5)
        newCable("armourSections3core").add(6.0, 6)
        newCable("armourSections3core").add(10.0, 10)
        newCable("armourSections3core").add(16.0, 16)
        newCable("armourSections3core").add(25.0, 16)
        newCable("armourSections3core").add(35.0, 16)
        newCable("armourSections3core").add(50.0, 25)
        newCable("armourSections3core").add(70.0, 35)
        newCable("armourSections3core").add(95.0, 50)
        newCable("armourSections3core").add(120.0, 70)
        newCable("armourSections3core").add(150.0, 70)
        newCable("armourSections3core").add(185.0, 95)
        newCable("armourSections3core").add(240.0, 120)

        newCable("armourSections4core").add(1.5, 1.5)
        newCable("armourSections4core").add(2.5, 2.5)
        newCable("armourSections4core").add(6.0, 6)
        newCable("armourSections4core").add(10.0, 10)
        newCable("armourSections4core").add(16.0, 16)
        newCable("armourSections4core").add(25.0, 16)
        newCable("armourSections4core").add(35.0, 16)
        newCable("armourSections4core").add(50.0, 25)
        newCable("armourSections4core").add(70.0, 35)
        newCable("armourSections4core").add(95.0, 50)
        newCable("armourSections4core").add(120.0, 70)
        newCable("armourSections4core").add(150.0, 70)
        newCable("armourSections4core").add(185.0, 95)
        newCable("armourSections4core").add(240.0, 120)

        ' The 5-core table is created only here, after the other three are filled. It must still
        ' exist before its first .add below.
        newCable.Add("armourSections5core", New Hashtable)

        newCable("armourSections5core").add(1.5, 1.5)
        newCable("armourSections5core").add(2.5, 2.5)
        newCable("armourSections5core").add(6.0, 6)
        newCable("armourSections5core").add(10.0, 10)
        newCable("armourSections5core").add(16.0, 16)
        newCable("armourSections5core").add(25.0, 16)
        newCable("armourSections5core").add(35.0, 16)
        newCable("armourSections5core").add(50.0, 25)
        newCable("armourSections5core").add(70.0, 35)
        newCable("armourSections5core").add(95.0, 50)
        newCable("armourSections5core").add(120.0, 70)
        newCable("armourSections5core").add(150.0, 70)
        newCable("armourSections5core").add(185.0, 95)
        newCable("armourSections5core").add(240.0, 120)

        ' The k value for the armour path (115) matches this cable's k1_PhaseFault, while the EV
        ' cable uses 46.
        newCable.Add("k_CPC_ARMOUR", 115)
        newCable.Add("temp_CPC_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_PVC)

    End Function

End Module
End Namespace
