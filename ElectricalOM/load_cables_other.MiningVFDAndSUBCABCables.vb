' Builds in-memory cable definitions, one Sub per cable type, and each Sub appends a new Hashtable
' to a collection the caller supplies. Each Sub keys its entry by the collection's count at call
' time, so entries are numbered 0, 1, 2 … in the order the caller runs the Subs. Each entry is a
' string-keyed property bag holding description variants, temperatures and k values, names of
' current and voltage-drop tables, installation methods with matching table codes, and boolean
' flags. Only the armoured type also carries per-core-count armour section tables and armour
' protective-conductor data.
Partial Module load_cables_other

    ''' <summary>
    ''' Appends the only armoured type in this module. It has the same property layout as the
    ''' others, plus armour coefficients, section lookups for 2 to 5 cores and armour
    ''' protective-conductor values. It writes no Standard, cpc_default or vfd_cable keys, so a
    ''' Hashtable lookup of those returns Nothing for this entry.
    ''' </summary>
    Public Sub load_cable_BS6708_TYPE21_MINING(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        ' The entry is stored before it is filled, and because a Hashtable is a reference type,
        ' the Adds below show up in the stored entry. The key is the count before insertion: with
        ' four entries keyed 0 to 3, the new one gets 4. If the collection already holds a key
        ' equal to its count, Hashtable.Add throws ArgumentException and nothing is stored.
        cables.Add(cables.Count, cable)

        ' Hashtable.Add throws on a repeated key, so each property name can be written only once
        ' per cable. To change a value, edit its line rather than adding a second Add.
        cable.Add("description", "BS6708 Type 21 mining cable")
        cable.Add("description_en", "BS6708 Type 21 mining cable")
        cable.Add("description_new", "BS6708 Type 21 mining cable")
        cable.Add("description_new_en", "BS 6708 Type 21 mining cable")
        cable.Add("short_description", "BS6708-MINING-21")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        ' The two maximum temperatures are equal here, as for every type except the PVC one.
        cable.Add("max_temperature1", 220)
        cable.Add("max_temperature2", 220)
        cable.Add("min_temperature", 20)
        ' normal_temperature differs by type: 85 here, 90 for the four XLPE unarmoured types and
        ' 70 for the PVC one.
        cable.Add("normal_temperature", 85)

        'Assumed similar to SWA
        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)

        ' Only table names are stored here, as plain strings; this Sub loads no table content.
        cable.Add("table", "BS6708")
        cable.Add("table_A", "BS6708_TYPE21_MINING_A")
        cable.Add("table_V", "BS6708_TYPE21_MINING_B")
        cable.Add("code", "BS6708_TYPE21_MINING/M/Cu")
        ' armour holds the Greek-language text and armour_en its English counterpart; the
        ' unarmoured types store the pair for "No" the same way.
        cable.Add("armour", "Χάλυβας")
        cable.Add("armour_en", "Steel")

        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        ' Enum members are stored as Integer elements, which relies on implicit enum-to-Integer
        ' conversion. This type lists two categories, while the unarmoured types list three by
        ' adding E.
        cable.Add("categories", New Integer() {Globals.Cable_Category.BL, Globals.Cable_Category.TL})
        ' methods, methods_table and methods_table1ph are written with equal length (18 here) and
        ' the same order, so position ties them together. For example, index 1 pairs "A1_17" with
        ' "1/2/3" and with "1/1/1". Adding or removing a method means editing all three arrays at
        ' the same index.
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        ' The single-phase codes are all "1/1/1", even where the three-phase code at the same
        ' index is "1/2/3".
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})
        ' 3POnly is True for every type in this module.
        cable.Add("3POnly", True)

        ' Only this type sets armour coefficients. The reactance value 0 is stored as an Integer
        ' and the resistance value 0.1 as a Double.
        cable.Add("armourCoefficientR", 0.1)
        cable.Add("armourCoefficientX", 0)

        ' Each per-core-count table is stored empty first and filled below through cable.Item.
        ' Since the stored value is the same Hashtable object, filling it after the Add is enough.
        cable.Add("armourSections2core", New Hashtable)
        cable.Add("armourSections3core", New Hashtable)
        cable.Add("armourSections4core", New Hashtable)
        cable.Add("armourSections5core", New Hashtable)

        ' cable.Item returns Object, so .add is a late-bound call, which needs Option Strict Off.
        ' Keys are boxed Double values, so a lookup must pass a Double: a boxed Integer 4 does not
        ' equal a boxed Double 4.0 and would miss the 4.0 → 26 row. Rows run from 2.5 to 150.0,
        ' and a section with no row returns Nothing.
        cable.Item("armourSections2core").add(2.5, 24)
        cable.Item("armourSections2core").add(4.0, 26)
        cable.Item("armourSections2core").add(6.0, 50)
        cable.Item("armourSections2core").add(10.0, 53)
        cable.Item("armourSections2core").add(16.0, 59)
        cable.Item("armourSections2core").add(25.0, 67)
        cable.Item("armourSections2core").add(35.0, 91)
        cable.Item("armourSections2core").add(50.0, 104)
        cable.Item("armourSections2core").add(70.0, 125)
        cable.Item("armourSections2core").add(95.0, 137)
        cable.Item("armourSections2core").add(120.0, 213)
        cable.Item("armourSections2core").add(150.0, 244)


        ' The 3-, 4- and 5-core tables repeat the 2-core values row for row, so an edit to one
        ' must be copied to the other three to keep them identical.
        cable.Item("armourSections3core").add(2.5, 24)
        cable.Item("armourSections3core").add(4.0, 26)
        cable.Item("armourSections3core").add(6.0, 50)
        cable.Item("armourSections3core").add(10.0, 53)
        cable.Item("armourSections3core").add(16.0, 59)
        cable.Item("armourSections3core").add(25.0, 67)
        cable.Item("armourSections3core").add(35.0, 91)
        cable.Item("armourSections3core").add(50.0, 104)
        cable.Item("armourSections3core").add(70.0, 125)
        cable.Item("armourSections3core").add(95.0, 137)
        cable.Item("armourSections3core").add(120.0, 213)
        cable.Item("armourSections3core").add(150.0, 244)

        cable.Item("armourSections4core").add(2.5, 24)
        cable.Item("armourSections4core").add(4.0, 26)
        cable.Item("armourSections4core").add(6.0, 50)
        cable.Item("armourSections4core").add(10.0, 53)
        cable.Item("armourSections4core").add(16.0, 59)
        cable.Item("armourSections4core").add(25.0, 67)
        cable.Item("armourSections4core").add(35.0, 91)
        cable.Item("armourSections4core").add(50.0, 104)
        cable.Item("armourSections4core").add(70.0, 125)
        cable.Item("armourSections4core").add(95.0, 137)
        cable.Item("armourSections4core").add(120.0, 213)
        cable.Item("armourSections4core").add(150.0, 244)

        cable.Item("armourSections5core").add(2.5, 24)
        cable.Item("armourSections5core").add(4.0, 26)
        cable.Item("armourSections5core").add(6.0, 50)
        cable.Item("armourSections5core").add(10.0, 53)
        cable.Item("armourSections5core").add(16.0, 59)
        cable.Item("armourSections5core").add(25.0, 67)
        cable.Item("armourSections5core").add(35.0, 91)
        cable.Item("armourSections5core").add(50.0, 104)
        cable.Item("armourSections5core").add(70.0, 125)
        cable.Item("armourSections5core").add(95.0, 137)
        cable.Item("armourSections5core").add(120.0, 213)
        cable.Item("armourSections5core").add(150.0, 244)

        ' k_CPC_ARMOUR and its working-temperature enum value are the armour protective-conductor
        ' data that belong with the section tables above.
        cable.Add("k_CPC_ARMOUR", 51)
        cable.Add("temp_CPC_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_ERP_85)

    End Sub

    ''' <summary>
    ''' Unarmoured type that, unlike the armoured entry, sets Standard, cpc_default and vfd_cable.
    ''' Its method list adds two T24 methods, making 20.
    ''' </summary>
    Public Sub load_cable_3PLUS_VFD(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        cables.Add(cables.Count, cable)

        ' Standard is set by all four unarmoured types in this module and is absent only from the
        ' armoured one.
        cable.Add("Standard", "EN")

        cable.Add("description", "3PLUS VFD 3+3PE XLPE EN 60228 Class 5 Double Screened Halogen-free")
        cable.Add("description_en", "3PLUS VFD 3+3PE XLPE EN 60228 Class 5 Double Screened Halogen-free")
        cable.Add("description_new", "3PLUS VFD 3+3PE XLPE EN 60228 Class 5 Double Screened Halogen-free")
        cable.Add("description_new_en", "3PLUS VFD 3+3PE XLPE EN 60228 Class 5 Double Screened Halogen-free")
        cable.Add("short_description", "3PLUSVFD/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)

        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)

        cable.Add("table", "EN60228")
        cable.Add("table_A", "3PLUSVFD_A")
        cable.Add("table_V", "3PLUSVFD_B")
        cable.Add("code", "3PLUSVFD/M/Cu")
        ' cpc_default is True for the four unarmoured types; the armoured type omits it.
        cable.Add("cpc_default", True)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {Globals.Cable_Category.BL, Globals.Cable_Category.E, Globals.Cable_Category.TL})
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "T24_1", "T24_2"})
        ' The two extra methods at indexes 18 and 19 map to "24/1/1" and "24/2/3" here, and both
        ' map to "24/1/1" in the single-phase array.
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "24/1/1", "24/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1"})
        cable.Add("3POnly", True)
        ' vfd_cable is set by four of the five types. The plain SUBCAB Sub omits the key rather
        ' than storing False.
        cable.Add("vfd_cable", True)

    End Sub
    ''' <summary>
    ''' PVC counterpart of the type above: same methods, categories and flags, but its own table
    ''' names, PVC insulation and lower temperature and k values.
    ''' </summary>
    Public Sub load_cable_3PLUSPVC_VFD(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "EN")

        cable.Add("description", "VFD 3+3PE PVC EN 60228 Class 5 Screened")
        cable.Add("description_en", "VFD 3+3PE PVC EN 60228 Class 5 Screened")
        cable.Add("description_new", "VFD 3+3PE PVC EN 60228 Class 5 Screened")
        cable.Add("description_new_en", "VFD 3+3PE PVC EN 60228 Class 5 Screened")
        cable.Add("short_description", "VFD PVC/M/Cu")

        cable.Add("element", "Cu")
        cable.Add("core", "M")

        ' This is the only type here whose two maximum temperatures differ (160 and 140) and whose
        ' two k values differ (115 and 103); for every other type each pair is equal.
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)

        cable.Add("k1_PhaseFault", 115)
        cable.Add("k2_PhaseFault", 103)

        cable.Add("table", "EN60228")
        cable.Add("table_A", "VFDPVC_A")
        cable.Add("table_V", "VFDPVC_B")
        cable.Add("code", "VFDPVC/M/Cu")
        cable.Add("cpc_default", True)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "PVC")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {Globals.Cable_Category.BL, Globals.Cable_Category.E, Globals.Cable_Category.TL})
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "T24_1", "T24_2"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "24/1/1", "24/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1"})
        cable.Add("3POnly", True)
        cable.Add("vfd_cable", True)

    End Sub
    ''' <summary>
    ''' Screened variant of the next Sub's cable. It has the same keys plus vfd_cable and
    ''' vfd_screened, and its own current and voltage-drop table names.
    ''' </summary>
    Public Sub load_cable_Flygt_SUBCAB_screened(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "EN")

        cable.Add("description", "Flygt SUBCAB Screened VFD cable)")
        cable.Add("description_en", "Flygt SUBCAB Screened VFD cable")
        cable.Add("description_new", "Flygt SUBCAB Screened VFD cable")
        cable.Add("description_new_en", "Flygt SUBCAB Screened VFD cable")
        cable.Add("short_description", "FlygtSUBCAB-Screened")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)

        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)

        ' Both SUBCAB variants share the table value "SUBCAB" but point table_A and table_V at
        ' different names.
        cable.Add("table", "SUBCAB")
        cable.Add("table_A", "VFDScreenedSUBCAB_A")
        cable.Add("table_V", "VFDScreenedSUBCAB_B")
        cable.Add("code", "SUBCABScreenedVFD/M/Cu")
        cable.Add("cpc_default", True)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {Globals.Cable_Category.BL, Globals.Cable_Category.E, Globals.Cable_Category.TL})
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "T24_1", "T24_2"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "24/1/1", "24/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1"})
        cable.Add("3POnly", True)
        cable.Add("vfd_cable", True)
        ' vfd_screened is set only here; every other type leaves the key absent.
        cable.Add("vfd_screened", True)
    End Sub
    ''' <summary>
    ''' Same layout as the screened variant but without vfd_cable or vfd_screened, so lookups of
    ''' those flags on this entry return Nothing.
    ''' </summary>
    Public Sub load_cable_Flygt_SUBCAB(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "EN")

        cable.Add("description", "Flygt SUBCAB cable")
        cable.Add("description_en", "Flygt SUBCAB cable")
        cable.Add("description_new", "Flygt SUBCAB cable")
        cable.Add("description_new_en", "Flygt SUBCAB cable")
        cable.Add("short_description", "FlygtSUBCAB")

        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)

        cable.Add("table", "SUBCAB")
        cable.Add("table_A", "FlygtSUBCAB_A")
        cable.Add("table_V", "FlygtSUBCAB_B")
        cable.Add("code", "SFlygtSUBCAB/M/Cu")
        cable.Add("cpc_default", True)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {Globals.Cable_Category.BL, Globals.Cable_Category.E, Globals.Cable_Category.TL})
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "T24_1", "T24_2"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "24/1/1", "24/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1"})
        cable.Add("3POnly", True)
    End Sub
    ''' <summary>
    ''' Last type in the module. Its values match the first unarmoured VFD type except for
    ''' descriptions, code and table strings.
    ''' </summary>
    Public Sub load_cable_TOPFLEX_3_PLUS_2XSLCH_J(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "EN")

        cable.Add("description", "TOPFLEX-EMV-UV-3-PLUS-2XSLCH-J VFD Motor connection cable")
        cable.Add("description_en", "TOPFLEX-EMV-UV-3-PLUS-2XSLCH-J VFD Motor connection cable")
        cable.Add("description_new", "TOPFLEX-EMV-UV-3-PLUS-2XSLCH-J VFD Motor connection cable")
        cable.Add("description_new_en", "TOPFLEX-EMV-UV-3-PLUS-2XSLCH-J VFD Motor connection cable")
        cable.Add("short_description", "TOPFLEX-3-PLUS-2XSLCH-J")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)

        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)

        ' Unlike the other unarmoured types, whose table value is EN60228 or SUBCAB, this type
        ' stores VDE0250.
        cable.Add("table", "VDE0250")
        cable.Add("table_A", "TOPFLEX-3-PLUS-2XSLCH-J_A")
        cable.Add("table_V", "TOPFLEX-3-PLUS-2XSLCH-J_B")
        cable.Add("code", "TOPFLEX-3-PLUS-2XSLCH-J")
        cable.Add("cpc_default", True)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", New Integer() {Globals.Cable_Category.BL, Globals.Cable_Category.E, Globals.Cable_Category.TL})
        cable.Add("methods", New String() {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", "M13_10", "M13_11", "T24_1", "T24_2"})
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "24/1/1", "24/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "24/1/1", "24/1/1"})
        cable.Add("3POnly", True)
        cable.Add("vfd_cable", True)
    End Sub

End Module
