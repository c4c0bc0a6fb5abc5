' Registers cable types from one manufacturer into a shared catalogue by building one Hashtable of
' properties per cable and appending it to the caller's collection. Each Sub is independent and
' appends one or more entries. Each new entry is keyed by the collection's Count at the moment of
' insertion, so the order in which callers invoke these Subs sets each cable's key. The collection
' keeps the entry by reference, which is why every property can be added after the entry is
' stored.
Partial Module load_elandcables
    ''' <summary>
    ''' Appends a single multicore copper entry. It is the only entry here that carries armour data:
    ''' the coefficients and four section lookup tables, one each for 2 to 5 cores.
    ''' </summary>
    Public Sub load_cable_ElandFXQJ(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        ' Keying by Count gives keys 0, 1, 2 and so on only while the existing keys are exactly
        ' that run; if a key equal to Count is already present, Hashtable.Add throws
        ' ArgumentException and the entry is not stored.
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "Eland")
        cable.Add("description", "FXQJ EMC 1kV Cable")
        cable.Add("description_en", "FXQJ EMC 1kV Cable")
        cable.Add("description_new", "NFXQJ EMC 1kV Cable")
        cable.Add("description_new_en", "FXQJ EMC 1kV Cable")
        cable.Add("short_description", "FXQJ EMC")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "IEC")
        ' Table names are plain strings resolved elsewhere, so a typo here fails only at lookup
        ' time, not when the entry is built.
        cable.Add("table_A", "4E2A")
        cable.Add("table_V", "4E2B")
        cable.Add("table_DC", "4E2B_DC")
        cable.Add("code", "ElandFXQJ/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Χαλκός")
        cable.Add("armour_en", "Copper")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("hide_fr_lsf", True) 'να μην εμφανίζονται στο FR
        ' These limits equal the smallest and largest conductor sections in the armour tables
        ' below, 2.5 and 300.
        cable.Add("ItLimitsMin", 2.5)
        cable.Add("ItLimitsMax", 300.0)
        ' The entry has no "methods_table" or "methods_table1ph" key, unlike the other Subs, so
        ' reading either from it through the Hashtable indexer returns Nothing.
        cable.Add("categories", New Integer() {1, 2, 3, 4, 5, 6, 7})
        cable.Add("methods", New String() {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9", "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "H8_11", "I9_8", "I9_9", "K11_14", "K11_15", "K11_31", "K11_32", "K11_35", "K11_34", "K11_37", "K11_38", "K11_40", "K11_41", "M13_8", "M13_9", "T24_19", "T24_20"})
        cable.Add("table_value_cable_code", "XLPE90NA/M/Cu")
        cable.Add("link", "https://www.cable-datasheets.example/cables/eland/fxqj-emc.pdf")
        cable.Add("manuf", True)
        cable.Add("IsArmourSheath", True)
        'Minution coefficient of the Resistance, Inductance of required the armour
        cable.Add("armourCoefficientR", 0.020412)
        cable.Add("armourCoefficientX", 0.020412)

        ' Each armour table maps a conductor section to an armour section. Keys are Double
        ' literals and Hashtable compares boxed keys with Equals, so a lookup with an Integer 16
        ' does not find the Double 16.0 key. Lookups must pass a Double.
        cable.Add("armourSections2core", New Hashtable)
        cable.Add("armourSections3core", New Hashtable)
        cable.Add("armourSections4core", New Hashtable)
        ' cable(...) returns Object, so this .add call is bound late at run time and compiles only
        ' with Option Strict Off. Values are mixed: 2.5 is stored as a Double and the rest as
        ' Integer, so readers should convert them before comparing or doing arithmetic.
        cable("armourSections2core").add(2.5, 2.5)
        cable("armourSections2core").add(4.0, 4)
        cable("armourSections2core").add(6.0, 6)
        cable("armourSections2core").add(10.0, 10)
        cable("armourSections2core").add(16.0, 16)
        ' From 25 through 50 the armour stays at 16. For example, a lookup of 35.0 returns 16,
        ' while 70.0 jumps to 35.
        cable("armourSections2core").add(25.0, 16)
        cable("armourSections2core").add(35.0, 16)
        cable("armourSections2core").add(50.0, 16)
        cable("armourSections2core").add(70.0, 35)
        cable("armourSections2core").add(95.0, 50)
        cable("armourSections2core").add(120.0, 70)
        cable("armourSections2core").add(150.0, 70)
        cable("armourSections2core").add(185.0, 95)
        cable("armourSections2core").add(240.0, 120)
        cable("armourSections2core").add(300.0, 150)

        ' The 3-core and 4-core tables hold the same 15 pairs as the 2-core table. Editing one
        ' does not change the others, because each is its own Hashtable.
        cable("armourSections3core").add(2.5, 2.5)
        cable("armourSections3core").add(4.0, 4)
        cable("armourSections3core").add(6.0, 6)
        cable("armourSections3core").add(10.0, 10)
        cable("armourSections3core").add(16.0, 16)
        cable("armourSections3core").add(25.0, 16)
        cable("armourSections3core").add(35.0, 16)
        cable("armourSections3core").add(50.0, 16)
        cable("armourSections3core").add(70.0, 35)
        cable("armourSections3core").add(95.0, 50)
        cable("armourSections3core").add(120.0, 70)
        cable("armourSections3core").add(150.0, 70)
        cable("armourSections3core").add(185.0, 95)
        cable("armourSections3core").add(240.0, 120)
        cable("armourSections3core").add(300.0, 150)

        cable("armourSections4core").add(2.5, 2.5)
        cable("armourSections4core").add(4.0, 4)
        cable("armourSections4core").add(6.0, 6)
        cable("armourSections4core").add(10.0, 10)
        cable("armourSections4core").add(16.0, 16)
        cable("armourSections4core").add(25.0, 16)
        cable("armourSections4core").add(35.0, 16)
        cable("armourSections4core").add(50.0, 16)
        cable("armourSections4core").add(70.0, 35)
        cable("armourSections4core").add(95.0, 50)
        cable("armourSections4core").add(120.0, 70)
        cable("armourSections4core").add(150.0, 70)
        cable("armourSections4core").add(185.0, 95)
        cable("armourSections4core").add(240.0, 120)
        cable("armourSections4core").add(300.0, 150)

        ' The 5-core table is created here rather than with the other three, but it holds the same
        ' pairs.
        cable.Add("armourSections5core", New Hashtable)
        cable("armourSections5core").add(2.5, 2.5)
        cable("armourSections5core").add(4.0, 4)
        cable("armourSections5core").add(6.0, 6)
        cable("armourSections5core").add(10.0, 10)
        cable("armourSections5core").add(16.0, 16)
        cable("armourSections5core").add(25.0, 16)
        cable("armourSections5core").add(35.0, 16)
        cable("armourSections5core").add(50.0, 16)
        cable("armourSections5core").add(70.0, 35)
        cable("armourSections5core").add(95.0, 50)
        cable("armourSections5core").add(120.0, 70)
        cable("armourSections5core").add(150.0, 70)
        cable("armourSections5core").add(185.0, 95)
        cable("armourSections5core").add(240.0, 120)
        cable("armourSections5core").add(300.0, 150)

        'K for fault current 5sec
        cable.Add("k_CPC_ARMOUR", 143)
        'cmax temperature for K CPC calculation
        cable.Add("temp_CPC_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_XLPE)
    End Sub

    ''' <summary>
    ''' Appends one single-core aluminium entry that uses its own "Eland" tables instead of the IEC
    ''' tables. It sets no "table_DC" or "form_code" key, so reading either returns Nothing.
    ''' </summary>
    Public Sub load_cable_Eland_RZ1_AS_S_Al(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "Eland")
        cable.Add("description", "Eland RZ1(AS) 0.6/1(1.2)kV Cable")
        cable.Add("description_en", "Eland RZ1(AS) 0.6/1(1.2)kV Cable")
        cable.Add("description_new", "Eland RZ1(AS) 0.6/1(1.2)kV Cable")
        cable.Add("description_new_en", "Eland RZ1(AS) 0.6/1(1.2)kV Cable")
        cable.Add("short_description", "ElandRZ1(AS)/S/Al")
        cable.Add("element", "Al")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        ' Both fault factors are 94, and both limit temperatures above are 250, so the two pairs
        ' match.
        cable.Add("k1_PhaseFault", 94)
        cable.Add("k2_PhaseFault", 94)
        cable.Add("table", "Eland")
        cable.Add("table_A", "RZ1(AS)/S/Al_A")
        cable.Add("table_V", "RZ1(AS)/S/Al_B")
        cable.Add("code", "ElandRZ1(AS)/S/Al")
        cable.Add("cpc_default", False)
        cable.Add("insulation", "XLPE")
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("categories", New Integer() {1, 4, 6})
        ' The three arrays have 23 entries each and keep the same order, so an insertion into one
        ' must be mirrored in the others or positions will no longer line up.
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_3", "K11_31", "K11_32", "K11_33", "K11_34", "K11_35", "K11_36", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "T24_1", "T24_2"})
        ' Each entry is one of two forms: a "/1/1" form or a "/2/3" form.
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "24/1/1", "24/2/3"})
        ' This array mirrors "methods_table", with every "/2/3" form replaced by the "/1/1" form
        ' that shares its first number. For example, "1/2/3" becomes "1/1/1" and "24/2/3" becomes
        ' "24/1/1".
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1"})
        cable.Add("link", "https://www.cable-datasheets.example/cables/eland/RZ1(AS) 0.6-1 (1.2)kV.pdf")
        cable.Add("manuf", True)
    End Sub

    ''' <summary>
    ''' Appends two copper PVC entries, single core and then multicore, so Count grows by two. Their
    ''' keys differ by one, with the single-core entry first.
    ''' </summary>
    Public Sub load_cable_NYY_Eland(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "Eland")
        cable.Add("description", "NYY-J Single core PVC 0.6/1kV Power Cable")
        cable.Add("description_en", "NYY-J Single core PVC 0.6/1kV Power Cable")
        cable.Add("description_new", "NYY-J Single core PVC 0.6/1kV Power Cable")
        cable.Add("description_new_en", "NYY-J Single core PVC 0.6/1kV Power Cable")
        cable.Add("short_description", "NYY-J/S")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        ' Unlike the XLPE entries, the two limit temperatures differ here (160 and 140). They are
        ' paired with two different fault factors (115 and 103).
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)
        cable.Add("k1_PhaseFault", 115)
        cable.Add("k2_PhaseFault", 103)
        cable.Add("table", "Eland")
        cable.Add("table_A", "NYY-ELAND_S_A")
        cable.Add("table_V", "NYY-ELAND_S_B")
        cable.Add("table_DC", "NYY-ELAND_S_B_DC")
        cable.Add("code", "NYY-ELAND-J/S/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "PVC")
        cable.Add("form_code", "A")
        cable.Add("categories", New Integer() {6, 4})
        ' Only four methods are listed. Each parallel array below has four entries in the same
        ' order.
        cable.Add("methods", New String() {"M13_10", "M13_11", "V22_1", "V22_2"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "22/1/1", "22/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "22/1/1", "22/1/1"})
        cable.Add("link", "https://www.cable-datasheets.example/cables/eland/nyy-j-pvc-0-6-1kv-power-cable.pdf")
        cable.Add("manuf", True)

        ' Reusing the local variable is safe because the first Hashtable is already stored in
        ' cables. From here on, Adds go only to the new multicore entry.
        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "Eland")
        cable.Add("description", "NYY-J Multicore PVC 0.6/1kV Power Cable")
        cable.Add("description_en", "NYY-J Multicore PVC 0.6/1kV Power Cable")
        cable.Add("description_new", "NYY-J Multicore PVC 0.6/1kV Power Cable")
        cable.Add("description_new_en", "NYY-J Multicore PVC 0.6/1kV Power Cable")
        cable.Add("short_description", "NYY-J/M")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)
        cable.Add("k1_PhaseFault", 115)
        cable.Add("k2_PhaseFault", 103)
        cable.Add("table", "Eland")
        ' Only the core flag, the short description, the table names and the code differ from the
        ' single-core entry above. The method arrays are identical copies, so changes to them must
        ' be made in both places.
        cable.Add("table_A", "NYY-ELAND_M_A")
        cable.Add("table_V", "NYY-ELAND_M_B")
        cable.Add("table_DC", "NYY-ELAND_M_B_DC")
        cable.Add("code", "NYY-ELAND-J/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "PVC")
        cable.Add("form_code", "A")
        cable.Add("categories", New Integer() {6, 4})
        cable.Add("methods", New String() {"M13_10", "M13_11", "V22_1", "V22_2"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "22/1/1", "22/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "22/1/1", "22/1/1"})
        cable.Add("link", "https://www.cable-datasheets.example/cables/eland/nyy-j-pvc-0-6-1kv-power-cable.pdf")
        cable.Add("manuf", True)
    End Sub
End Module
